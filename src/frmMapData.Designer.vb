<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMapData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapData))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdS4 = New System.Windows.Forms.Button()
        Me.cmdS3 = New System.Windows.Forms.Button()
        Me.cmdS2 = New System.Windows.Forms.Button()
        Me.cmdS1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.cmdEducate = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdVILLAGE_J = New System.Windows.Forms.Button()
        Me.cmdDISABILITY_J = New System.Windows.Forms.Button()
        Me.cmdJ_height = New System.Windows.Forms.Button()
        Me.cmdLabJ = New System.Windows.Forms.Button()
        Me.cmdCheifComp = New System.Windows.Forms.Button()
        Me.cmdHeightNutri = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdLatitude = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdDIAG_OPD = New System.Windows.Forms.Button()
        Me.cmdHospXPchronicFU = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDatabaseName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdRun)
        Me.GroupBox1.Controls.Add(Me.txtPort)
        Me.GroupBox1.Controls.Add(Me.cmdTest)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtHost)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtUserID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(620, 175)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดการเชื่อมต่อ MySQL กับฐานข้อมูลที่ต้องการเชื่อมต่อ"
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Location = New System.Drawing.Point(151, 32)
        Me.txtDatabaseName.MaxLength = 50
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(129, 25)
        Me.txtDatabaseName.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(50, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 17)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Database Name"
        '
        'cmdRun
        '
        Me.cmdRun.Image = My.Resources.Resources.a_save
        Me.cmdRun.Location = New System.Drawing.Point(323, 135)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(85, 34)
        Me.cmdRun.TabIndex = 32
        Me.cmdRun.Text = "บันทึก"
        Me.cmdRun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(399, 62)
        Me.txtPort.MaxLength = 10
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(60, 25)
        Me.txtPort.TabIndex = 16
        '
        'cmdTest
        '
        Me.cmdTest.Image = My.Resources.Resources.c_connect
        Me.cmdTest.Location = New System.Drawing.Point(231, 135)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(86, 34)
        Me.cmdTest.TabIndex = 31
        Me.cmdTest.Text = "ทดสอบ"
        Me.cmdTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Server Host"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(151, 62)
        Me.txtHost.MaxLength = 50
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(186, 25)
        Me.txtHost.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(330, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Password"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(151, 92)
        Me.txtUserID.MaxLength = 50
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(129, 25)
        Me.txtUserID.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Username"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(399, 92)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(130, 25)
        Me.txtPassword.TabIndex = 18
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(360, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Port"
        '
        'cmdS4
        '
        Me.cmdS4.Enabled = False
        Me.cmdS4.Location = New System.Drawing.Point(655, 306)
        Me.cmdS4.Name = "cmdS4"
        Me.cmdS4.Size = New System.Drawing.Size(110, 33)
        Me.cmdS4.TabIndex = 40
        Me.cmdS4.Text = "SPECCIAL 4"
        Me.cmdS4.UseVisualStyleBackColor = True
        Me.cmdS4.Visible = False
        '
        'cmdS3
        '
        Me.cmdS3.Enabled = False
        Me.cmdS3.Location = New System.Drawing.Point(655, 267)
        Me.cmdS3.Name = "cmdS3"
        Me.cmdS3.Size = New System.Drawing.Size(110, 33)
        Me.cmdS3.TabIndex = 39
        Me.cmdS3.Text = "SPECCIAL 3"
        Me.cmdS3.UseVisualStyleBackColor = True
        Me.cmdS3.Visible = False
        '
        'cmdS2
        '
        Me.cmdS2.Enabled = False
        Me.cmdS2.Location = New System.Drawing.Point(655, 228)
        Me.cmdS2.Name = "cmdS2"
        Me.cmdS2.Size = New System.Drawing.Size(110, 33)
        Me.cmdS2.TabIndex = 38
        Me.cmdS2.Text = "SPECCIAL 2"
        Me.cmdS2.UseVisualStyleBackColor = True
        Me.cmdS2.Visible = False
        '
        'cmdS1
        '
        Me.cmdS1.Enabled = False
        Me.cmdS1.Location = New System.Drawing.Point(655, 184)
        Me.cmdS1.Name = "cmdS1"
        Me.cmdS1.Size = New System.Drawing.Size(110, 38)
        Me.cmdS1.TabIndex = 37
        Me.cmdS1.Text = "ส่งออก NATIONAL EYE"
        Me.cmdS1.UseVisualStyleBackColor = True
        Me.cmdS1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.cmdEducate)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.cmdVILLAGE_J)
        Me.GroupBox2.Controls.Add(Me.cmdDISABILITY_J)
        Me.GroupBox2.Controls.Add(Me.cmdJ_height)
        Me.GroupBox2.Controls.Add(Me.cmdLabJ)
        Me.GroupBox2.Controls.Add(Me.cmdCheifComp)
        Me.GroupBox2.Controls.Add(Me.cmdHeightNutri)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.cmdLatitude)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 193)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(620, 167)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "JHCIS"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(23, 65)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(110, 42)
        Me.Button10.TabIndex = 47
        Me.Button10.Text = "NCDSCREEN"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(371, 113)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 42)
        Me.Button9.TabIndex = 46
        Me.Button9.Text = "E0-E1"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(255, 113)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(110, 42)
        Me.Button8.TabIndex = 45
        Me.Button8.Text = "ขนาดยา"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(139, 113)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(110, 42)
        Me.Button7.TabIndex = 44
        Me.Button7.Text = "EPI Coverage"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'cmdEducate
        '
        Me.cmdEducate.Location = New System.Drawing.Point(23, 113)
        Me.cmdEducate.Name = "cmdEducate"
        Me.cmdEducate.Size = New System.Drawing.Size(110, 42)
        Me.cmdEducate.TabIndex = 43
        Me.cmdEducate.Text = "ข้อมูลการศึกษา"
        Me.cmdEducate.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(487, 21)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 38)
        Me.Button3.TabIndex = 42
        Me.Button3.Text = "ปรับปรุงเจ้าบ้าน" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "/อสม."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdVILLAGE_J
        '
        Me.cmdVILLAGE_J.Location = New System.Drawing.Point(487, 65)
        Me.cmdVILLAGE_J.Name = "cmdVILLAGE_J"
        Me.cmdVILLAGE_J.Size = New System.Drawing.Size(110, 42)
        Me.cmdVILLAGE_J.TabIndex = 41
        Me.cmdVILLAGE_J.Text = "แฟ้ม VILLAGE"
        Me.cmdVILLAGE_J.UseVisualStyleBackColor = True
        '
        'cmdDISABILITY_J
        '
        Me.cmdDISABILITY_J.Location = New System.Drawing.Point(371, 65)
        Me.cmdDISABILITY_J.Name = "cmdDISABILITY_J"
        Me.cmdDISABILITY_J.Size = New System.Drawing.Size(110, 42)
        Me.cmdDISABILITY_J.TabIndex = 40
        Me.cmdDISABILITY_J.Text = "แฟ้ม DISABILITY"
        Me.cmdDISABILITY_J.UseVisualStyleBackColor = True
        '
        'cmdJ_height
        '
        Me.cmdJ_height.Location = New System.Drawing.Point(255, 65)
        Me.cmdJ_height.Name = "cmdJ_height"
        Me.cmdJ_height.Size = New System.Drawing.Size(110, 42)
        Me.cmdJ_height.TabIndex = 39
        Me.cmdJ_height.Text = "นำหนัก,ส่วนสูง," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "เส้นรอบเอว"
        Me.cmdJ_height.UseVisualStyleBackColor = True
        '
        'cmdLabJ
        '
        Me.cmdLabJ.Location = New System.Drawing.Point(139, 65)
        Me.cmdLabJ.Name = "cmdLabJ"
        Me.cmdLabJ.Size = New System.Drawing.Size(110, 42)
        Me.cmdLabJ.TabIndex = 38
        Me.cmdLabJ.Text = "LABFU"
        Me.cmdLabJ.UseVisualStyleBackColor = True
        '
        'cmdCheifComp
        '
        Me.cmdCheifComp.Location = New System.Drawing.Point(371, 21)
        Me.cmdCheifComp.Name = "cmdCheifComp"
        Me.cmdCheifComp.Size = New System.Drawing.Size(110, 38)
        Me.cmdCheifComp.TabIndex = 36
        Me.cmdCheifComp.Text = "อาการสำคัญ"
        Me.cmdCheifComp.UseVisualStyleBackColor = True
        '
        'cmdHeightNutri
        '
        Me.cmdHeightNutri.Location = New System.Drawing.Point(255, 21)
        Me.cmdHeightNutri.Name = "cmdHeightNutri"
        Me.cmdHeightNutri.Size = New System.Drawing.Size(110, 38)
        Me.cmdHeightNutri.TabIndex = 35
        Me.cmdHeightNutri.Text = "ส่วนสูง(โภชนาการ)"
        Me.cmdHeightNutri.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(139, 21)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 38)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "ข้อมูลยา"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdLatitude
        '
        Me.cmdLatitude.Location = New System.Drawing.Point(23, 21)
        Me.cmdLatitude.Name = "cmdLatitude"
        Me.cmdLatitude.Size = New System.Drawing.Size(110, 38)
        Me.cmdLatitude.TabIndex = 0
        Me.cmdLatitude.Text = "พิกัดบ้าน"
        Me.cmdLatitude.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(255, 31)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(110, 42)
        Me.Button20.TabIndex = 41
        Me.Button20.Text = "ส่งออก NATIONAL EYE"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Location = New System.Drawing.Point(719, 345)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 42)
        Me.Button6.TabIndex = 37
        Me.Button6.Text = "EDC และ LMP"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button33)
        Me.GroupBox3.Controls.Add(Me.Button30)
        Me.GroupBox3.Controls.Add(Me.Button23)
        Me.GroupBox3.Controls.Add(Me.Button22)
        Me.GroupBox3.Controls.Add(Me.Button21)
        Me.GroupBox3.Controls.Add(Me.Button19)
        Me.GroupBox3.Controls.Add(Me.Button18)
        Me.GroupBox3.Controls.Add(Me.Button17)
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.cmdDIAG_OPD)
        Me.GroupBox3.Controls.Add(Me.cmdHospXPchronicFU)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 366)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(620, 203)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "HOSxP"
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(255, 154)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(226, 36)
        Me.Button33.TabIndex = 57
        Me.Button33.Text = "ส่ง DATA_CORRECT  แฟ้ม PERSON"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(139, 154)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(110, 36)
        Me.Button30.TabIndex = 56
        Me.Button30.Text = "โทรศัพท์"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(487, 154)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(127, 36)
        Me.Button23.TabIndex = 55
        Me.Button23.Text = "ปรับ CHARGE_OPD"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(23, 154)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(110, 36)
        Me.Button22.TabIndex = 54
        Me.Button22.Text = "แก้ไขสิทธิ " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "แฟ้มบริการ"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(487, 112)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(127, 38)
        Me.Button21.TabIndex = 53
        Me.Button21.Text = "ปรับแฟ้ม ACCIDENT"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(371, 111)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(110, 38)
        Me.Button19.TabIndex = 48
        Me.Button19.Text = "ปรับปรุงเจ้าบ้าน" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(255, 112)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(110, 36)
        Me.Button18.TabIndex = 52
        Me.Button18.Text = "ปรับ HN"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(139, 112)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(110, 36)
        Me.Button17.TabIndex = 51
        Me.Button17.Text = "ขนาดยา"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(23, 112)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(110, 36)
        Me.Button16.TabIndex = 48
        Me.Button16.Text = "LABFU"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(487, 68)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(127, 38)
        Me.Button15.TabIndex = 50
        Me.Button15.Text = "อาการสำคัญ"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(371, 68)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(110, 38)
        Me.Button14.TabIndex = 49
        Me.Button14.Text = "E0-E1"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(139, 68)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(110, 38)
        Me.Button13.TabIndex = 48
        Me.Button13.Text = "นำหนัก,ส่วนสูง," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "เส้นรอบเอว"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(23, 68)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(110, 38)
        Me.Button12.TabIndex = 48
        Me.Button12.Text = "ข้อมูลยา"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(255, 68)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(110, 38)
        Me.Button11.TabIndex = 5
        Me.Button11.Text = "ปรับ CHARGE_OPD"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(255, 21)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 41)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "ปรับ APPOINTMENT"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdDIAG_OPD
        '
        Me.cmdDIAG_OPD.Location = New System.Drawing.Point(487, 21)
        Me.cmdDIAG_OPD.Name = "cmdDIAG_OPD"
        Me.cmdDIAG_OPD.Size = New System.Drawing.Size(127, 41)
        Me.cmdDIAG_OPD.TabIndex = 3
        Me.cmdDIAG_OPD.Text = "DIAGNOSIS OPD"
        Me.cmdDIAG_OPD.UseVisualStyleBackColor = True
        '
        'cmdHospXPchronicFU
        '
        Me.cmdHospXPchronicFU.Location = New System.Drawing.Point(371, 21)
        Me.cmdHospXPchronicFU.Name = "cmdHospXPchronicFU"
        Me.cmdHospXPchronicFU.Size = New System.Drawing.Size(110, 41)
        Me.cmdHospXPchronicFU.TabIndex = 2
        Me.cmdHospXPchronicFU.Text = "CHRONICFU"
        Me.cmdHospXPchronicFU.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(139, 21)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 41)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "ปรับ BP ใน NCDSCREEN"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(23, 21)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 41)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "พิกัดบ้าน"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(139, 31)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(110, 42)
        Me.Button24.TabIndex = 1056
        Me.Button24.Text = "ปรับปรุงข้อมูล"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(645, 69)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 23)
        Me.TextBox1.TabIndex = 1055
        Me.TextBox1.Visible = False
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(23, 31)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(110, 42)
        Me.Button25.TabIndex = 49
        Me.Button25.Text = "ปรับปรุงลำดับข้อมูล"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button34)
        Me.GroupBox4.Controls.Add(Me.Button32)
        Me.GroupBox4.Controls.Add(Me.Button31)
        Me.GroupBox4.Controls.Add(Me.Button29)
        Me.GroupBox4.Controls.Add(Me.Button28)
        Me.GroupBox4.Controls.Add(Me.Button27)
        Me.GroupBox4.Controls.Add(Me.Button26)
        Me.GroupBox4.Controls.Add(Me.Button24)
        Me.GroupBox4.Controls.Add(Me.Button25)
        Me.GroupBox4.Controls.Add(Me.Button20)
        Me.GroupBox4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 575)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(620, 139)
        Me.GroupBox4.TabIndex = 1056
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "For MyPCU"
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(255, 79)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(110, 42)
        Me.Button34.TabIndex = 1062
        Me.Button34.Text = "ปรับปรุงข้อมูล LAB"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(487, 79)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(110, 42)
        Me.Button32.TabIndex = 1061
        Me.Button32.Text = "กำหนดเป็น CLIENT"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(371, 79)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(110, 42)
        Me.Button31.TabIndex = 1060
        Me.Button31.Text = "กำหนดเป็น SERVER"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(139, 79)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(110, 42)
        Me.Button29.TabIndex = 1057
        Me.Button29.Text = "แก้ไข SPECAILPP"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button28.Location = New System.Drawing.Point(23, 79)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(110, 42)
        Me.Button28.TabIndex = 1059
        Me.Button28.Text = "นำเข้ารายการยา"
        Me.Button28.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button27.Location = New System.Drawing.Point(487, 31)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(110, 42)
        Me.Button27.TabIndex = 1058
        Me.Button27.Text = "Clear " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PERSON"
        Me.Button27.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(371, 31)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(110, 42)
        Me.Button26.TabIndex = 1057
        Me.Button26.Text = "เลื่อนชั้นเรียนกลับ"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'frmMapData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 737)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdS4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdS3)
        Me.Controls.Add(Me.cmdS1)
        Me.Controls.Add(Me.cmdS2)
        Me.Controls.Add(Me.Button6)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMapData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map ข้อมูล"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents cmdEducate As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdVILLAGE_J As System.Windows.Forms.Button
    Friend WithEvents cmdDISABILITY_J As System.Windows.Forms.Button
    Friend WithEvents cmdJ_height As System.Windows.Forms.Button
    Friend WithEvents cmdLabJ As System.Windows.Forms.Button
    Friend WithEvents cmdCheifComp As System.Windows.Forms.Button
    Friend WithEvents cmdHeightNutri As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdLatitude As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdDIAG_OPD As System.Windows.Forms.Button
    Friend WithEvents cmdHospXPchronicFU As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button26 As System.Windows.Forms.Button

End Class
