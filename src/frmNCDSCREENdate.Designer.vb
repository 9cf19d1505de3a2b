Partial Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    'NOTE: ขั้นตอนต่อไปนี้จำเป็นสำหรับตัวออกแบบแบบฟอร์ม Windows Form
    'สามารถปรับเปลี่ยนได้โดยใช้ตัวออกแบบแบบฟอร์ม Windows Form  
    'ห้ามปรับเปลี่ยนโดยใช้ตัวแก้ไขโค้ด
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNCDSCREENdate))
        Me.txtAll = New System.Windows.Forms.TextBox()
        Me.txtFemale = New System.Windows.Forms.TextBox()
        Me.txtMale = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtWAISTP3 = New System.Windows.Forms.TextBox()
        Me.txtWAISTall = New System.Windows.Forms.TextBox()
        Me.txtWAISTP2 = New System.Windows.Forms.TextBox()
        Me.txtWAISTP1 = New System.Windows.Forms.TextBox()
        Me.txtWAISTfemale = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtWAISTmale = New System.Windows.Forms.TextBox()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.txtNCDP3 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNCDall = New System.Windows.Forms.TextBox()
        Me.txtP2 = New System.Windows.Forms.TextBox()
        Me.txtNCDP2 = New System.Windows.Forms.TextBox()
        Me.txtNCDP1 = New System.Windows.Forms.TextBox()
        Me.txtP1 = New System.Windows.Forms.TextBox()
        Me.txtNCDfemale = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNCDmale = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBMIallP1 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.txtWAISTallP1 = New System.Windows.Forms.TextBox()
        Me.txtHT2P3 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.txtHT1P3 = New System.Windows.Forms.TextBox()
        Me.txtDM2P3 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.txtDM1P3 = New System.Windows.Forms.TextBox()
        Me.txtWAISTall2 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.txtWAISTfemale2 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.txtWAISTmale2 = New System.Windows.Forms.TextBox()
        Me.txtHTall = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.txtHTfemale = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.txtHTmale = New System.Windows.Forms.TextBox()
        Me.txtDMall = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDMfemale = New System.Windows.Forms.TextBox()
        Me.txtWAISTall1 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.txtDMmale = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtBMIall = New System.Windows.Forms.TextBox()
        Me.txtWAISTfemaleP1 = New System.Windows.Forms.TextBox()
        Me.txtBMIfemaleP1 = New System.Windows.Forms.TextBox()
        Me.txtWAISTfemale1 = New System.Windows.Forms.TextBox()
        Me.txtBMImaleP1 = New System.Windows.Forms.TextBox()
        Me.txtWAISTmaleP1 = New System.Windows.Forms.TextBox()
        Me.txtBMIfemale = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtWAISTmale1 = New System.Windows.Forms.TextBox()
        Me.txtBMImale = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtHTall1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtHTall2 = New System.Windows.Forms.TextBox()
        Me.txtHT1P2 = New System.Windows.Forms.TextBox()
        Me.txtHT2P2 = New System.Windows.Forms.TextBox()
        Me.txtHTfemale1 = New System.Windows.Forms.TextBox()
        Me.txtHT2P1 = New System.Windows.Forms.TextBox()
        Me.txtHT1P1 = New System.Windows.Forms.TextBox()
        Me.txtHTfemale2 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtHTmale1 = New System.Windows.Forms.TextBox()
        Me.txtHTmale2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDMall1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDMall2 = New System.Windows.Forms.TextBox()
        Me.txtDM1P2 = New System.Windows.Forms.TextBox()
        Me.txtDM2P2 = New System.Windows.Forms.TextBox()
        Me.txtDMfemale1 = New System.Windows.Forms.TextBox()
        Me.txtDM2P1 = New System.Windows.Forms.TextBox()
        Me.txtDM1P1 = New System.Windows.Forms.TextBox()
        Me.txtDMfemale2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDMmale1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDMmale2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAll
        '
        Me.txtAll.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAll.Location = New System.Drawing.Point(479, 35)
        Me.txtAll.Name = "txtAll"
        Me.txtAll.Size = New System.Drawing.Size(58, 25)
        Me.txtAll.TabIndex = 472
        Me.txtAll.Text = "0"
        Me.txtAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFemale
        '
        Me.txtFemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFemale.Location = New System.Drawing.Point(365, 35)
        Me.txtFemale.Name = "txtFemale"
        Me.txtFemale.Size = New System.Drawing.Size(58, 25)
        Me.txtFemale.TabIndex = 456
        Me.txtFemale.Text = "0"
        Me.txtFemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMale
        '
        Me.txtMale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtMale.Location = New System.Drawing.Point(251, 35)
        Me.txtMale.Name = "txtMale"
        Me.txtMale.Size = New System.Drawing.Size(58, 25)
        Me.txtMale.TabIndex = 452
        Me.txtMale.Text = "0"
        Me.txtMale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(13, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(499, 45)
        Me.Panel2.TabIndex = 818
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(307, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 17)
        Me.Label1.TabIndex = 814
        Me.Label1.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(355, 7)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker2.TabIndex = 815
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(37, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 17)
        Me.Label9.TabIndex = 812
        Me.Label9.Text = "คัดกรองฯ ระหว่างวันที่"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(157, 7)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 813
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtWAISTP3)
        Me.GroupBox2.Controls.Add(Me.txtWAISTall)
        Me.GroupBox2.Controls.Add(Me.txtWAISTP2)
        Me.GroupBox2.Controls.Add(Me.txtWAISTP1)
        Me.GroupBox2.Controls.Add(Me.txtWAISTfemale)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtWAISTmale)
        Me.GroupBox2.Controls.Add(Me.cmdPrintReport1)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TextBox6)
        Me.GroupBox2.Controls.Add(Me.txtNCDP3)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtAll)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtNCDall)
        Me.GroupBox2.Controls.Add(Me.txtP2)
        Me.GroupBox2.Controls.Add(Me.txtNCDP2)
        Me.GroupBox2.Controls.Add(Me.txtFemale)
        Me.GroupBox2.Controls.Add(Me.txtNCDP1)
        Me.GroupBox2.Controls.Add(Me.txtP1)
        Me.GroupBox2.Controls.Add(Me.txtNCDfemale)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtMale)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtNCDmale)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 86)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(613, 153)
        Me.GroupBox2.TabIndex = 819
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายงานสรุปจำนวนการคัดกรองฯ"
        '
        'txtWAISTP3
        '
        Me.txtWAISTP3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTP3.Location = New System.Drawing.Point(536, 77)
        Me.txtWAISTP3.Name = "txtWAISTP3"
        Me.txtWAISTP3.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTP3.TabIndex = 882
        Me.txtWAISTP3.Text = "0.00"
        Me.txtWAISTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTall
        '
        Me.txtWAISTall.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTall.Location = New System.Drawing.Point(479, 77)
        Me.txtWAISTall.Name = "txtWAISTall"
        Me.txtWAISTall.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTall.TabIndex = 881
        Me.txtWAISTall.Text = "0"
        Me.txtWAISTall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTP2
        '
        Me.txtWAISTP2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTP2.Location = New System.Drawing.Point(422, 77)
        Me.txtWAISTP2.Name = "txtWAISTP2"
        Me.txtWAISTP2.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTP2.TabIndex = 879
        Me.txtWAISTP2.Text = "0.00"
        Me.txtWAISTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTP1
        '
        Me.txtWAISTP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTP1.Location = New System.Drawing.Point(308, 77)
        Me.txtWAISTP1.Name = "txtWAISTP1"
        Me.txtWAISTP1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTP1.TabIndex = 880
        Me.txtWAISTP1.Text = "0.00"
        Me.txtWAISTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTfemale
        '
        Me.txtWAISTfemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTfemale.Location = New System.Drawing.Point(365, 77)
        Me.txtWAISTfemale.Name = "txtWAISTfemale"
        Me.txtWAISTfemale.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTfemale.TabIndex = 876
        Me.txtWAISTfemale.Text = "0"
        Me.txtWAISTfemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(91, 80)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(153, 17)
        Me.Label25.TabIndex = 877
        Me.Label25.Text = "ประชากรที่ได้รับการวัดรอบเอว"
        '
        'txtWAISTmale
        '
        Me.txtWAISTmale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTmale.Location = New System.Drawing.Point(251, 77)
        Me.txtWAISTmale.Name = "txtWAISTmale"
        Me.txtWAISTmale.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTmale.TabIndex = 878
        Me.txtWAISTmale.Text = "0"
        Me.txtWAISTmale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(251, 105)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(121, 37)
        Me.cmdPrintReport1.TabIndex = 875
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(545, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 17)
        Me.Label19.TabIndex = 487
        Me.Label19.Text = "ร้อยละ"
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(536, 35)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(58, 25)
        Me.TextBox6.TabIndex = 485
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNCDP3
        '
        Me.txtNCDP3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDP3.Location = New System.Drawing.Point(536, 56)
        Me.txtNCDP3.Name = "txtNCDP3"
        Me.txtNCDP3.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDP3.TabIndex = 486
        Me.txtNCDP3.Text = "0.00"
        Me.txtNCDP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(475, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 17)
        Me.Label18.TabIndex = 484
        Me.Label18.Text = "รวมทั้งหมด"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(431, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 17)
        Me.Label17.TabIndex = 483
        Me.Label17.Text = "ร้อยละ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(56, 38)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(188, 17)
        Me.Label16.TabIndex = 482
        Me.Label16.Text = "ประชากรกลุ่มเป้าหมาย  (15 ปี ขึ้นไป)"
        '
        'txtNCDall
        '
        Me.txtNCDall.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDall.Location = New System.Drawing.Point(479, 56)
        Me.txtNCDall.Name = "txtNCDall"
        Me.txtNCDall.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDall.TabIndex = 479
        Me.txtNCDall.Text = "0"
        Me.txtNCDall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtP2
        '
        Me.txtP2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtP2.Location = New System.Drawing.Point(422, 35)
        Me.txtP2.Name = "txtP2"
        Me.txtP2.Size = New System.Drawing.Size(58, 25)
        Me.txtP2.TabIndex = 459
        Me.txtP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNCDP2
        '
        Me.txtNCDP2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDP2.Location = New System.Drawing.Point(422, 56)
        Me.txtNCDP2.Name = "txtNCDP2"
        Me.txtNCDP2.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDP2.TabIndex = 478
        Me.txtNCDP2.Text = "0.00"
        Me.txtNCDP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNCDP1
        '
        Me.txtNCDP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDP1.Location = New System.Drawing.Point(308, 56)
        Me.txtNCDP1.Name = "txtNCDP1"
        Me.txtNCDP1.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDP1.TabIndex = 478
        Me.txtNCDP1.Text = "0.00"
        Me.txtNCDP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtP1
        '
        Me.txtP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtP1.Location = New System.Drawing.Point(308, 35)
        Me.txtP1.Name = "txtP1"
        Me.txtP1.Size = New System.Drawing.Size(58, 25)
        Me.txtP1.TabIndex = 455
        Me.txtP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNCDfemale
        '
        Me.txtNCDfemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDfemale.Location = New System.Drawing.Point(365, 56)
        Me.txtNCDfemale.Name = "txtNCDfemale"
        Me.txtNCDfemale.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDfemale.TabIndex = 475
        Me.txtNCDfemale.Text = "0"
        Me.txtNCDfemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(90, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 17)
        Me.Label2.TabIndex = 475
        Me.Label2.Text = "ประชากรที่ได้รับการคัดกรอง ฯ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(382, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 17)
        Me.Label11.TabIndex = 476
        Me.Label11.Text = "หญิง"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(322, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 17)
        Me.Label4.TabIndex = 477
        Me.Label4.Text = "ร้อยละ"
        '
        'txtNCDmale
        '
        Me.txtNCDmale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtNCDmale.Location = New System.Drawing.Point(251, 56)
        Me.txtNCDmale.Name = "txtNCDmale"
        Me.txtNCDmale.Size = New System.Drawing.Size(58, 25)
        Me.txtNCDmale.TabIndex = 475
        Me.txtNCDmale.Text = "0"
        Me.txtNCDmale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(264, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 17)
        Me.Label8.TabIndex = 476
        Me.Label8.Text = "ชาย"
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdProcess.Image = My.Resources.Resources.a_process
        Me.cmdProcess.Location = New System.Drawing.Point(518, 12)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(108, 41)
        Me.cmdProcess.TabIndex = 462
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtBMIallP1)
        Me.GroupBox1.Controls.Add(Me.TextBox17)
        Me.GroupBox1.Controls.Add(Me.txtWAISTallP1)
        Me.GroupBox1.Controls.Add(Me.txtHT2P3)
        Me.GroupBox1.Controls.Add(Me.TextBox11)
        Me.GroupBox1.Controls.Add(Me.txtHT1P3)
        Me.GroupBox1.Controls.Add(Me.txtDM2P3)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.txtDM1P3)
        Me.GroupBox1.Controls.Add(Me.txtWAISTall2)
        Me.GroupBox1.Controls.Add(Me.TextBox43)
        Me.GroupBox1.Controls.Add(Me.txtWAISTfemale2)
        Me.GroupBox1.Controls.Add(Me.TextBox45)
        Me.GroupBox1.Controls.Add(Me.txtWAISTmale2)
        Me.GroupBox1.Controls.Add(Me.txtHTall)
        Me.GroupBox1.Controls.Add(Me.TextBox38)
        Me.GroupBox1.Controls.Add(Me.txtHTfemale)
        Me.GroupBox1.Controls.Add(Me.TextBox40)
        Me.GroupBox1.Controls.Add(Me.txtHTmale)
        Me.GroupBox1.Controls.Add(Me.txtDMall)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtDMfemale)
        Me.GroupBox1.Controls.Add(Me.txtWAISTall1)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.txtDMmale)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtBMIall)
        Me.GroupBox1.Controls.Add(Me.txtWAISTfemaleP1)
        Me.GroupBox1.Controls.Add(Me.txtBMIfemaleP1)
        Me.GroupBox1.Controls.Add(Me.txtWAISTfemale1)
        Me.GroupBox1.Controls.Add(Me.txtBMImaleP1)
        Me.GroupBox1.Controls.Add(Me.txtWAISTmaleP1)
        Me.GroupBox1.Controls.Add(Me.txtBMIfemale)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtWAISTmale1)
        Me.GroupBox1.Controls.Add(Me.txtBMImale)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtHTall1)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtHTall2)
        Me.GroupBox1.Controls.Add(Me.txtHT1P2)
        Me.GroupBox1.Controls.Add(Me.txtHT2P2)
        Me.GroupBox1.Controls.Add(Me.txtHTfemale1)
        Me.GroupBox1.Controls.Add(Me.txtHT2P1)
        Me.GroupBox1.Controls.Add(Me.txtHT1P1)
        Me.GroupBox1.Controls.Add(Me.txtHTfemale2)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtHTmale1)
        Me.GroupBox1.Controls.Add(Me.txtHTmale2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDMall1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDMall2)
        Me.GroupBox1.Controls.Add(Me.txtDM1P2)
        Me.GroupBox1.Controls.Add(Me.txtDM2P2)
        Me.GroupBox1.Controls.Add(Me.txtDMfemale1)
        Me.GroupBox1.Controls.Add(Me.txtDM2P1)
        Me.GroupBox1.Controls.Add(Me.txtDM1P1)
        Me.GroupBox1.Controls.Add(Me.txtDMfemale2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtDMmale1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtDMmale2)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(613, 338)
        Me.GroupBox1.TabIndex = 876
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายงานสรุปผลการคัดกรองฯ"
        '
        'txtBMIallP1
        '
        Me.txtBMIallP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMIallP1.Location = New System.Drawing.Point(536, 232)
        Me.txtBMIallP1.Name = "txtBMIallP1"
        Me.txtBMIallP1.Size = New System.Drawing.Size(58, 25)
        Me.txtBMIallP1.TabIndex = 907
        Me.txtBMIallP1.Text = "0.00"
        Me.txtBMIallP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox17
        '
        Me.TextBox17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(536, 190)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(58, 25)
        Me.TextBox17.TabIndex = 905
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTallP1
        '
        Me.txtWAISTallP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTallP1.Location = New System.Drawing.Point(536, 211)
        Me.txtWAISTallP1.Name = "txtWAISTallP1"
        Me.txtWAISTallP1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTallP1.TabIndex = 906
        Me.txtWAISTallP1.Text = "0.00"
        Me.txtWAISTallP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT2P3
        '
        Me.txtHT2P3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT2P3.Location = New System.Drawing.Point(536, 158)
        Me.txtHT2P3.Name = "txtHT2P3"
        Me.txtHT2P3.Size = New System.Drawing.Size(58, 25)
        Me.txtHT2P3.TabIndex = 904
        Me.txtHT2P3.Text = "0.00"
        Me.txtHT2P3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(536, 116)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(58, 25)
        Me.TextBox11.TabIndex = 902
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT1P3
        '
        Me.txtHT1P3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT1P3.Location = New System.Drawing.Point(536, 137)
        Me.txtHT1P3.Name = "txtHT1P3"
        Me.txtHT1P3.Size = New System.Drawing.Size(58, 25)
        Me.txtHT1P3.TabIndex = 903
        Me.txtHT1P3.Text = "0.00"
        Me.txtHT1P3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM2P3
        '
        Me.txtDM2P3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM2P3.Location = New System.Drawing.Point(536, 85)
        Me.txtDM2P3.Name = "txtDM2P3"
        Me.txtDM2P3.Size = New System.Drawing.Size(58, 25)
        Me.txtDM2P3.TabIndex = 901
        Me.txtDM2P3.Text = "0.00"
        Me.txtDM2P3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label30.Location = New System.Drawing.Point(545, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 17)
        Me.Label30.TabIndex = 900
        Me.Label30.Text = "ร้อยละ"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(536, 43)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(58, 25)
        Me.TextBox3.TabIndex = 898
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM1P3
        '
        Me.txtDM1P3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM1P3.Location = New System.Drawing.Point(536, 64)
        Me.txtDM1P3.Name = "txtDM1P3"
        Me.txtDM1P3.Size = New System.Drawing.Size(58, 25)
        Me.txtDM1P3.TabIndex = 899
        Me.txtDM1P3.Text = "0.00"
        Me.txtDM1P3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTall2
        '
        Me.txtWAISTall2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTall2.Location = New System.Drawing.Point(479, 190)
        Me.txtWAISTall2.Name = "txtWAISTall2"
        Me.txtWAISTall2.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTall2.TabIndex = 897
        Me.txtWAISTall2.Text = "0"
        Me.txtWAISTall2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox43
        '
        Me.TextBox43.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox43.Location = New System.Drawing.Point(422, 190)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(58, 25)
        Me.TextBox43.TabIndex = 896
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTfemale2
        '
        Me.txtWAISTfemale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTfemale2.Location = New System.Drawing.Point(365, 190)
        Me.txtWAISTfemale2.Name = "txtWAISTfemale2"
        Me.txtWAISTfemale2.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTfemale2.TabIndex = 895
        Me.txtWAISTfemale2.Text = "0"
        Me.txtWAISTfemale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox45
        '
        Me.TextBox45.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox45.Location = New System.Drawing.Point(308, 190)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(58, 25)
        Me.TextBox45.TabIndex = 894
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTmale2
        '
        Me.txtWAISTmale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTmale2.Location = New System.Drawing.Point(251, 190)
        Me.txtWAISTmale2.Name = "txtWAISTmale2"
        Me.txtWAISTmale2.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTmale2.TabIndex = 893
        Me.txtWAISTmale2.Text = "0"
        Me.txtWAISTmale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTall
        '
        Me.txtHTall.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTall.Location = New System.Drawing.Point(479, 116)
        Me.txtHTall.Name = "txtHTall"
        Me.txtHTall.Size = New System.Drawing.Size(58, 25)
        Me.txtHTall.TabIndex = 892
        Me.txtHTall.Text = "0"
        Me.txtHTall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox38
        '
        Me.TextBox38.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox38.Location = New System.Drawing.Point(422, 116)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(58, 25)
        Me.TextBox38.TabIndex = 891
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTfemale
        '
        Me.txtHTfemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTfemale.Location = New System.Drawing.Point(365, 116)
        Me.txtHTfemale.Name = "txtHTfemale"
        Me.txtHTfemale.Size = New System.Drawing.Size(58, 25)
        Me.txtHTfemale.TabIndex = 890
        Me.txtHTfemale.Text = "0"
        Me.txtHTfemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox40
        '
        Me.TextBox40.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox40.Location = New System.Drawing.Point(308, 116)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(58, 25)
        Me.TextBox40.TabIndex = 889
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTmale
        '
        Me.txtHTmale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTmale.Location = New System.Drawing.Point(251, 116)
        Me.txtHTmale.Name = "txtHTmale"
        Me.txtHTmale.Size = New System.Drawing.Size(58, 25)
        Me.txtHTmale.TabIndex = 888
        Me.txtHTmale.Text = "0"
        Me.txtHTmale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMall
        '
        Me.txtDMall.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMall.Location = New System.Drawing.Point(479, 43)
        Me.txtDMall.Name = "txtDMall"
        Me.txtDMall.Size = New System.Drawing.Size(58, 25)
        Me.txtDMall.TabIndex = 887
        Me.txtDMall.Text = "0"
        Me.txtDMall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_print
        Me.Button1.Location = New System.Drawing.Point(251, 271)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 37)
        Me.Button1.TabIndex = 876
        Me.Button1.Text = "พิมพ์รายงาน"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(422, 43)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 25)
        Me.TextBox2.TabIndex = 886
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(57, 193)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(188, 17)
        Me.Label22.TabIndex = 511
        Me.Label22.Text = "จำนวนประชากรที่ได้รับการวัดรอบเอว"
        '
        'txtDMfemale
        '
        Me.txtDMfemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMfemale.Location = New System.Drawing.Point(365, 43)
        Me.txtDMfemale.Name = "txtDMfemale"
        Me.txtDMfemale.Size = New System.Drawing.Size(58, 25)
        Me.txtDMfemale.TabIndex = 885
        Me.txtDMfemale.Text = "0"
        Me.txtDMfemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTall1
        '
        Me.txtWAISTall1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTall1.Location = New System.Drawing.Point(479, 211)
        Me.txtWAISTall1.Name = "txtWAISTall1"
        Me.txtWAISTall1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTall1.TabIndex = 503
        Me.txtWAISTall1.Text = "0"
        Me.txtWAISTall1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(308, 43)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(58, 25)
        Me.TextBox4.TabIndex = 884
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMmale
        '
        Me.txtDMmale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMmale.Location = New System.Drawing.Point(251, 43)
        Me.txtDMmale.Name = "txtDMmale"
        Me.txtDMmale.Size = New System.Drawing.Size(58, 25)
        Me.txtDMmale.TabIndex = 883
        Me.txtDMmale.Text = "0"
        Me.txtDMmale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(93, 214)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(152, 17)
        Me.Label23.TabIndex = 510
        Me.Label23.Text = "ปร่ะชากรที่มีรอบเอวเกินเกณฑ์"
        '
        'txtBMIall
        '
        Me.txtBMIall.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMIall.Location = New System.Drawing.Point(479, 232)
        Me.txtBMIall.Name = "txtBMIall"
        Me.txtBMIall.Size = New System.Drawing.Size(58, 25)
        Me.txtBMIall.TabIndex = 509
        Me.txtBMIall.Text = "0"
        Me.txtBMIall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTfemaleP1
        '
        Me.txtWAISTfemaleP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTfemaleP1.Location = New System.Drawing.Point(422, 211)
        Me.txtWAISTfemaleP1.Name = "txtWAISTfemaleP1"
        Me.txtWAISTfemaleP1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTfemaleP1.TabIndex = 502
        Me.txtWAISTfemaleP1.Text = "0.00"
        Me.txtWAISTfemaleP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBMIfemaleP1
        '
        Me.txtBMIfemaleP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMIfemaleP1.Location = New System.Drawing.Point(422, 232)
        Me.txtBMIfemaleP1.Name = "txtBMIfemaleP1"
        Me.txtBMIfemaleP1.Size = New System.Drawing.Size(58, 25)
        Me.txtBMIfemaleP1.TabIndex = 507
        Me.txtBMIfemaleP1.Text = "0.00"
        Me.txtBMIfemaleP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTfemale1
        '
        Me.txtWAISTfemale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTfemale1.Location = New System.Drawing.Point(365, 211)
        Me.txtWAISTfemale1.Name = "txtWAISTfemale1"
        Me.txtWAISTfemale1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTfemale1.TabIndex = 501
        Me.txtWAISTfemale1.Text = "0"
        Me.txtWAISTfemale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBMImaleP1
        '
        Me.txtBMImaleP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMImaleP1.Location = New System.Drawing.Point(308, 232)
        Me.txtBMImaleP1.Name = "txtBMImaleP1"
        Me.txtBMImaleP1.Size = New System.Drawing.Size(58, 25)
        Me.txtBMImaleP1.TabIndex = 508
        Me.txtBMImaleP1.Text = "0.00"
        Me.txtBMImaleP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWAISTmaleP1
        '
        Me.txtWAISTmaleP1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTmaleP1.Location = New System.Drawing.Point(308, 211)
        Me.txtWAISTmaleP1.Name = "txtWAISTmaleP1"
        Me.txtWAISTmaleP1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTmaleP1.TabIndex = 500
        Me.txtWAISTmaleP1.Text = "0.00"
        Me.txtWAISTmaleP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBMIfemale
        '
        Me.txtBMIfemale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMIfemale.Location = New System.Drawing.Point(365, 232)
        Me.txtBMIfemale.Name = "txtBMIfemale"
        Me.txtBMIfemale.Size = New System.Drawing.Size(58, 25)
        Me.txtBMIfemale.TabIndex = 504
        Me.txtBMIfemale.Text = "0"
        Me.txtBMIfemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.Location = New System.Drawing.Point(75, 235)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(170, 17)
        Me.Label24.TabIndex = 505
        Me.Label24.Text = "ดัชนีมวลกาย (BMI) มากกว่า 23 "
        '
        'txtWAISTmale1
        '
        Me.txtWAISTmale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAISTmale1.Location = New System.Drawing.Point(251, 211)
        Me.txtWAISTmale1.Name = "txtWAISTmale1"
        Me.txtWAISTmale1.Size = New System.Drawing.Size(58, 25)
        Me.txtWAISTmale1.TabIndex = 499
        Me.txtWAISTmale1.Text = "0"
        Me.txtWAISTmale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBMImale
        '
        Me.txtBMImale.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBMImale.Location = New System.Drawing.Point(251, 232)
        Me.txtBMImale.Name = "txtBMImale"
        Me.txtBMImale.Size = New System.Drawing.Size(58, 25)
        Me.txtBMImale.TabIndex = 506
        Me.txtBMImale.Text = "0"
        Me.txtBMImale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.Location = New System.Drawing.Point(70, 119)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(175, 17)
        Me.Label15.TabIndex = 498
        Me.Label15.Text = "จำนวนประชากรที่คัดกรองความดัน"
        '
        'txtHTall1
        '
        Me.txtHTall1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTall1.Location = New System.Drawing.Point(479, 137)
        Me.txtHTall1.Name = "txtHTall1"
        Me.txtHTall1.Size = New System.Drawing.Size(58, 25)
        Me.txtHTall1.TabIndex = 490
        Me.txtHTall1.Text = "0"
        Me.txtHTall1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(216, 140)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 17)
        Me.Label20.TabIndex = 497
        Me.Label20.Text = "ปกติ"
        '
        'txtHTall2
        '
        Me.txtHTall2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTall2.Location = New System.Drawing.Point(479, 158)
        Me.txtHTall2.Name = "txtHTall2"
        Me.txtHTall2.Size = New System.Drawing.Size(58, 25)
        Me.txtHTall2.TabIndex = 496
        Me.txtHTall2.Text = "0"
        Me.txtHTall2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT1P2
        '
        Me.txtHT1P2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT1P2.Location = New System.Drawing.Point(422, 137)
        Me.txtHT1P2.Name = "txtHT1P2"
        Me.txtHT1P2.Size = New System.Drawing.Size(58, 25)
        Me.txtHT1P2.TabIndex = 489
        Me.txtHT1P2.Text = "0.00"
        Me.txtHT1P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT2P2
        '
        Me.txtHT2P2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT2P2.Location = New System.Drawing.Point(422, 158)
        Me.txtHT2P2.Name = "txtHT2P2"
        Me.txtHT2P2.Size = New System.Drawing.Size(58, 25)
        Me.txtHT2P2.TabIndex = 494
        Me.txtHT2P2.Text = "0.00"
        Me.txtHT2P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTfemale1
        '
        Me.txtHTfemale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTfemale1.Location = New System.Drawing.Point(365, 137)
        Me.txtHTfemale1.Name = "txtHTfemale1"
        Me.txtHTfemale1.Size = New System.Drawing.Size(58, 25)
        Me.txtHTfemale1.TabIndex = 488
        Me.txtHTfemale1.Text = "0"
        Me.txtHTfemale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT2P1
        '
        Me.txtHT2P1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT2P1.Location = New System.Drawing.Point(308, 158)
        Me.txtHT2P1.Name = "txtHT2P1"
        Me.txtHT2P1.Size = New System.Drawing.Size(58, 25)
        Me.txtHT2P1.TabIndex = 495
        Me.txtHT2P1.Text = "0.00"
        Me.txtHT2P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHT1P1
        '
        Me.txtHT1P1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHT1P1.Location = New System.Drawing.Point(308, 137)
        Me.txtHT1P1.Name = "txtHT1P1"
        Me.txtHT1P1.Size = New System.Drawing.Size(58, 25)
        Me.txtHT1P1.TabIndex = 487
        Me.txtHT1P1.Text = "0.00"
        Me.txtHT1P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTfemale2
        '
        Me.txtHTfemale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTfemale2.Location = New System.Drawing.Point(365, 158)
        Me.txtHTfemale2.Name = "txtHTfemale2"
        Me.txtHTfemale2.Size = New System.Drawing.Size(58, 25)
        Me.txtHTfemale2.TabIndex = 491
        Me.txtHTfemale2.Text = "0"
        Me.txtHTfemale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(194, 161)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 17)
        Me.Label21.TabIndex = 492
        Me.Label21.Text = "กลุ่มเสี่ยง"
        '
        'txtHTmale1
        '
        Me.txtHTmale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTmale1.Location = New System.Drawing.Point(251, 137)
        Me.txtHTmale1.Name = "txtHTmale1"
        Me.txtHTmale1.Size = New System.Drawing.Size(58, 25)
        Me.txtHTmale1.TabIndex = 486
        Me.txtHTmale1.Text = "0"
        Me.txtHTmale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHTmale2
        '
        Me.txtHTmale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTmale2.Location = New System.Drawing.Point(251, 158)
        Me.txtHTmale2.Name = "txtHTmale2"
        Me.txtHTmale2.Size = New System.Drawing.Size(58, 25)
        Me.txtHTmale2.TabIndex = 493
        Me.txtHTmale2.Text = "0"
        Me.txtHTmale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(67, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(178, 17)
        Me.Label3.TabIndex = 485
        Me.Label3.Text = "จำนวนประชากรที่คัดกรองเบาหวาน"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(475, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 17)
        Me.Label5.TabIndex = 484
        Me.Label5.Text = "รวมทั้งหมด"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(431, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 17)
        Me.Label6.TabIndex = 483
        Me.Label6.Text = "ร้อยละ"
        '
        'txtDMall1
        '
        Me.txtDMall1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMall1.Location = New System.Drawing.Point(479, 64)
        Me.txtDMall1.Name = "txtDMall1"
        Me.txtDMall1.Size = New System.Drawing.Size(58, 25)
        Me.txtDMall1.TabIndex = 472
        Me.txtDMall1.Text = "0"
        Me.txtDMall1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(216, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 17)
        Me.Label7.TabIndex = 482
        Me.Label7.Text = "ปกติ"
        '
        'txtDMall2
        '
        Me.txtDMall2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMall2.Location = New System.Drawing.Point(479, 85)
        Me.txtDMall2.Name = "txtDMall2"
        Me.txtDMall2.Size = New System.Drawing.Size(58, 25)
        Me.txtDMall2.TabIndex = 479
        Me.txtDMall2.Text = "0"
        Me.txtDMall2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM1P2
        '
        Me.txtDM1P2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM1P2.Location = New System.Drawing.Point(422, 64)
        Me.txtDM1P2.Name = "txtDM1P2"
        Me.txtDM1P2.Size = New System.Drawing.Size(58, 25)
        Me.txtDM1P2.TabIndex = 459
        Me.txtDM1P2.Text = "0.00"
        Me.txtDM1P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM2P2
        '
        Me.txtDM2P2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM2P2.Location = New System.Drawing.Point(422, 85)
        Me.txtDM2P2.Name = "txtDM2P2"
        Me.txtDM2P2.Size = New System.Drawing.Size(58, 25)
        Me.txtDM2P2.TabIndex = 478
        Me.txtDM2P2.Text = "0.00"
        Me.txtDM2P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMfemale1
        '
        Me.txtDMfemale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMfemale1.Location = New System.Drawing.Point(365, 64)
        Me.txtDMfemale1.Name = "txtDMfemale1"
        Me.txtDMfemale1.Size = New System.Drawing.Size(58, 25)
        Me.txtDMfemale1.TabIndex = 456
        Me.txtDMfemale1.Text = "0"
        Me.txtDMfemale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM2P1
        '
        Me.txtDM2P1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM2P1.Location = New System.Drawing.Point(308, 85)
        Me.txtDM2P1.Name = "txtDM2P1"
        Me.txtDM2P1.Size = New System.Drawing.Size(58, 25)
        Me.txtDM2P1.TabIndex = 478
        Me.txtDM2P1.Text = "0.00"
        Me.txtDM2P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDM1P1
        '
        Me.txtDM1P1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDM1P1.Location = New System.Drawing.Point(308, 64)
        Me.txtDM1P1.Name = "txtDM1P1"
        Me.txtDM1P1.Size = New System.Drawing.Size(58, 25)
        Me.txtDM1P1.TabIndex = 455
        Me.txtDM1P1.Text = "0.00"
        Me.txtDM1P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDMfemale2
        '
        Me.txtDMfemale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMfemale2.Location = New System.Drawing.Point(365, 85)
        Me.txtDMfemale2.Name = "txtDMfemale2"
        Me.txtDMfemale2.Size = New System.Drawing.Size(58, 25)
        Me.txtDMfemale2.TabIndex = 475
        Me.txtDMfemale2.Text = "0"
        Me.txtDMfemale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(194, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 17)
        Me.Label10.TabIndex = 475
        Me.Label10.Text = "กลุ่มเสี่ยง"
        '
        'txtDMmale1
        '
        Me.txtDMmale1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMmale1.Location = New System.Drawing.Point(251, 64)
        Me.txtDMmale1.Name = "txtDMmale1"
        Me.txtDMmale1.Size = New System.Drawing.Size(58, 25)
        Me.txtDMmale1.TabIndex = 452
        Me.txtDMmale1.Text = "0"
        Me.txtDMmale1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(382, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 17)
        Me.Label12.TabIndex = 476
        Me.Label12.Text = "หญิง"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(322, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 17)
        Me.Label13.TabIndex = 477
        Me.Label13.Text = "ร้อยละ"
        '
        'txtDMmale2
        '
        Me.txtDMmale2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMmale2.Location = New System.Drawing.Point(251, 85)
        Me.txtDMmale2.Name = "txtDMmale2"
        Me.txtDMmale2.Size = New System.Drawing.Size(58, 25)
        Me.txtDMmale2.TabIndex = 475
        Me.txtDMmale2.Text = "0"
        Me.txtDMmale2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(264, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 17)
        Me.Label14.TabIndex = 476
        Me.Label14.Text = "ชาย"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Location = New System.Drawing.Point(279, 58)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(107, 17)
        Me.Label26.TabIndex = 884
        Me.Label26.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(231, 58)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 17)
        Me.Label27.TabIndex = 883
        Me.Label27.Text = "ถึงวันที่"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(120, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 17)
        Me.Label28.TabIndex = 882
        Me.Label28.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(12, 58)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(107, 17)
        Me.Label29.TabIndex = 881
        Me.Label29.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'frmNCDSCREENdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(638, 594)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdProcess)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNCDSCREENdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานสรุปการคัดกรองความเสี่ยงฯ ตามช่วงเวลา"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
