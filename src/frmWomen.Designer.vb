Partial Class frmWomen
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optFPTYPE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFPTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents optFPTYPE9 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE8 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE7 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE6 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFPTYPE4 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optNOFPCAUSE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optNOFPCAUSE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNOFPCAUSE1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtNOFPCAUSE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSTILLBIRTH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtABORTION As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNUMBERSON As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents optSelect1 As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWomen))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optFPTYPE3 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE1 = New System.Windows.Forms.RadioButton()
        Me.txtFPTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.optFPTYPE9 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE8 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE7 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE6 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE5 = New System.Windows.Forms.RadioButton()
        Me.optFPTYPE4 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optNOFPCAUSE3 = New System.Windows.Forms.RadioButton()
        Me.optNOFPCAUSE2 = New System.Windows.Forms.RadioButton()
        Me.optNOFPCAUSE1 = New System.Windows.Forms.RadioButton()
        Me.txtNOFPCAUSE = New System.Windows.Forms.MaskedTextBox()
        Me.txtSTILLBIRTH = New System.Windows.Forms.MaskedTextBox()
        Me.txtABORTION = New System.Windows.Forms.MaskedTextBox()
        Me.txtNUMBERSON = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.optSelect1 = New System.Windows.Forms.RadioButton()
        Me.optSelect2 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_SERV = New System.Windows.Forms.Button()
        Me.txtTOTALSON = New System.Windows.Forms.MaskedTextBox()
        Me.optSelect3 = New System.Windows.Forms.RadioButton()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optSelect1)
        Me.Panel3.Controls.Add(Me.optSelect2)
        Me.Panel3.Controls.Add(Me.optSelect3)
        Me.Panel3.Location = New System.Drawing.Point(6, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(298, 26)
        Me.Panel3.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cboVillage)
        Me.Panel4.Controls.Add(Me.chkVill)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.cmdProcess)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(6, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(988, 43)
        Me.Panel4.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 84)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 22)
        Me.Label17.TabIndex = 2
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 110)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 200)
        Me.ListView1.TabIndex = 3
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdSearhFromHome)
        Me.GroupBox1.Controls.Add(Me.cmdDetail)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 314)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 90)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.Text = "ข้อมูลบุคคล"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtFPTYPE)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.txtNOFPCAUSE)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.txtTOTALSON)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNUMBERSON)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtABORTION)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtSTILLBIRTH)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblUpdate)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.cmdDataError)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 408)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 183)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.Text = "ข้อมูลการวางแผนครอบครัว"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(6, 595)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(246, 595)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(110, 27)
        Me.cmdDel.TabIndex = 7
        Me.cmdDel.Text = "ลบ"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.cmdOnline.Location = New System.Drawing.Point(486, 595)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(110, 27)
        Me.cmdOnline.TabIndex = 8
        Me.cmdOnline.Text = "ออนไลน์"
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(726, 595)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 27)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "ล้างข้อมูล"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(6, 626)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 27)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "แก้ไข"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optFPTYPE1)
        Me.Panel1.Controls.Add(Me.optFPTYPE2)
        Me.Panel1.Controls.Add(Me.optFPTYPE3)
        Me.Panel1.Controls.Add(Me.optFPTYPE4)
        Me.Panel1.Controls.Add(Me.optFPTYPE5)
        Me.Panel1.Controls.Add(Me.optFPTYPE6)
        Me.Panel1.Controls.Add(Me.optFPTYPE7)
        Me.Panel1.Controls.Add(Me.optFPTYPE8)
        Me.Panel1.Controls.Add(Me.optFPTYPE9)
        Me.Panel1.Location = New System.Drawing.Point(168, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1061, 26)
        Me.Panel1.TabIndex = 11
        '
        'optFPTYPE3
        '
        Me.optFPTYPE3.Location = New System.Drawing.Point(191, 2)
        Me.optFPTYPE3.Name = "optFPTYPE3"
        Me.optFPTYPE3.Size = New System.Drawing.Size(124, 22)
        Me.optFPTYPE3.TabIndex = 12
        Me.optFPTYPE3.Text = "3 : ห่วงอนามัย"
        Me.optFPTYPE3.UseVisualStyleBackColor = True
        '
        'optFPTYPE2
        '
        Me.optFPTYPE2.Location = New System.Drawing.Point(100, 2)
        Me.optFPTYPE2.Name = "optFPTYPE2"
        Me.optFPTYPE2.Size = New System.Drawing.Size(89, 22)
        Me.optFPTYPE2.TabIndex = 13
        Me.optFPTYPE2.Text = "2 : ยาฉีด"
        Me.optFPTYPE2.UseVisualStyleBackColor = True
        '
        'optFPTYPE1
        '
        Me.optFPTYPE1.Location = New System.Drawing.Point(2, 2)
        Me.optFPTYPE1.Name = "optFPTYPE1"
        Me.optFPTYPE1.Size = New System.Drawing.Size(96, 22)
        Me.optFPTYPE1.TabIndex = 14
        Me.optFPTYPE1.Text = "1 : ยาเม็ด"
        Me.optFPTYPE1.UseVisualStyleBackColor = True
        '
        'txtFPTYPE
        '
        Me.txtFPTYPE.Location = New System.Drawing.Point(104, 53)
        Me.txtFPTYPE.Name = "txtFPTYPE"
        Me.txtFPTYPE.Size = New System.Drawing.Size(60, 25)
        Me.txtFPTYPE.TabIndex = 15
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(104, 22)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(136, 25)
        Me.txtPID.TabIndex = 16
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(824, 22)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 25)
        Me.txtName.TabIndex = 17
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(344, 22)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(136, 25)
        Me.txtHN.TabIndex = 18
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(104, 53)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(136, 25)
        Me.txtLName.TabIndex = 19
        '
        'txtCID
        '
        Me.txtCID.Location = New System.Drawing.Point(584, 22)
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(136, 25)
        Me.txtCID.TabIndex = 20
        Me.txtCID.Mask = "0000000000000"
        '
        'optFPTYPE9
        '
        Me.optFPTYPE9.Location = New System.Drawing.Point(919, 2)
        Me.optFPTYPE9.Name = "optFPTYPE9"
        Me.optFPTYPE9.Size = New System.Drawing.Size(138, 22)
        Me.optFPTYPE9.TabIndex = 21
        Me.optFPTYPE9.Text = "9 : ไม่คุมกำเนิด"
        Me.optFPTYPE9.UseVisualStyleBackColor = True
        '
        'optFPTYPE8
        '
        Me.optFPTYPE8.Location = New System.Drawing.Point(765, 2)
        Me.optFPTYPE8.Name = "optFPTYPE8"
        Me.optFPTYPE8.Size = New System.Drawing.Size(152, 22)
        Me.optFPTYPE8.TabIndex = 22
        Me.optFPTYPE8.Text = "8 : นับระยะปลอดภัย"
        Me.optFPTYPE8.UseVisualStyleBackColor = True
        '
        'optFPTYPE7
        '
        Me.optFPTYPE7.Location = New System.Drawing.Point(653, 2)
        Me.optFPTYPE7.Name = "optFPTYPE7"
        Me.optFPTYPE7.Size = New System.Drawing.Size(110, 22)
        Me.optFPTYPE7.TabIndex = 23
        Me.optFPTYPE7.Text = "7 : หมันหญิง"
        Me.optFPTYPE7.UseVisualStyleBackColor = True
        '
        'optFPTYPE6
        '
        Me.optFPTYPE6.Location = New System.Drawing.Point(548, 2)
        Me.optFPTYPE6.Name = "optFPTYPE6"
        Me.optFPTYPE6.Size = New System.Drawing.Size(103, 22)
        Me.optFPTYPE6.TabIndex = 24
        Me.optFPTYPE6.Text = "6 : หมันชาย"
        Me.optFPTYPE6.UseVisualStyleBackColor = True
        '
        'optFPTYPE5
        '
        Me.optFPTYPE5.Location = New System.Drawing.Point(408, 2)
        Me.optFPTYPE5.Name = "optFPTYPE5"
        Me.optFPTYPE5.Size = New System.Drawing.Size(138, 22)
        Me.optFPTYPE5.TabIndex = 25
        Me.optFPTYPE5.Text = "5 : ถุงยางอนามัย"
        Me.optFPTYPE5.UseVisualStyleBackColor = True
        '
        'optFPTYPE4
        '
        Me.optFPTYPE4.Location = New System.Drawing.Point(317, 2)
        Me.optFPTYPE4.Name = "optFPTYPE4"
        Me.optFPTYPE4.Size = New System.Drawing.Size(89, 22)
        Me.optFPTYPE4.TabIndex = 26
        Me.optFPTYPE4.Text = "4 : ยาฝัง"
        Me.optFPTYPE4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optNOFPCAUSE1)
        Me.Panel2.Controls.Add(Me.optNOFPCAUSE2)
        Me.Panel2.Controls.Add(Me.optNOFPCAUSE3)
        Me.Panel2.Location = New System.Drawing.Point(168, 83)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(382, 26)
        Me.Panel2.TabIndex = 27
        '
        'optNOFPCAUSE3
        '
        Me.optNOFPCAUSE3.Location = New System.Drawing.Point(289, 2)
        Me.optNOFPCAUSE3.Name = "optNOFPCAUSE3"
        Me.optNOFPCAUSE3.Size = New System.Drawing.Size(89, 22)
        Me.optNOFPCAUSE3.TabIndex = 28
        Me.optNOFPCAUSE3.Text = "3 : อื่นๆ"
        Me.optNOFPCAUSE3.UseVisualStyleBackColor = True
        '
        'optNOFPCAUSE2
        '
        Me.optNOFPCAUSE2.Location = New System.Drawing.Point(149, 2)
        Me.optNOFPCAUSE2.Name = "optNOFPCAUSE2"
        Me.optNOFPCAUSE2.Size = New System.Drawing.Size(138, 22)
        Me.optNOFPCAUSE2.TabIndex = 29
        Me.optNOFPCAUSE2.Text = "2 : หมันธรรมชาติ"
        Me.optNOFPCAUSE2.UseVisualStyleBackColor = True
        '
        'optNOFPCAUSE1
        '
        Me.optNOFPCAUSE1.Location = New System.Drawing.Point(2, 2)
        Me.optNOFPCAUSE1.Name = "optNOFPCAUSE1"
        Me.optNOFPCAUSE1.Size = New System.Drawing.Size(145, 22)
        Me.optNOFPCAUSE1.TabIndex = 30
        Me.optNOFPCAUSE1.Text = "1 : ต้องการมีบุตร"
        Me.optNOFPCAUSE1.UseVisualStyleBackColor = True
        '
        'txtNOFPCAUSE
        '
        Me.txtNOFPCAUSE.Location = New System.Drawing.Point(104, 84)
        Me.txtNOFPCAUSE.Name = "txtNOFPCAUSE"
        Me.txtNOFPCAUSE.Size = New System.Drawing.Size(60, 25)
        Me.txtNOFPCAUSE.TabIndex = 31
        '
        'txtSTILLBIRTH
        '
        Me.txtSTILLBIRTH.Location = New System.Drawing.Point(584, 115)
        Me.txtSTILLBIRTH.Name = "txtSTILLBIRTH"
        Me.txtSTILLBIRTH.Size = New System.Drawing.Size(136, 25)
        Me.txtSTILLBIRTH.TabIndex = 32
        Me.txtSTILLBIRTH.ValidatingType = GetType(Date)
        '
        'txtABORTION
        '
        Me.txtABORTION.Location = New System.Drawing.Point(344, 115)
        Me.txtABORTION.Name = "txtABORTION"
        Me.txtABORTION.Size = New System.Drawing.Size(136, 25)
        Me.txtABORTION.TabIndex = 33
        '
        'txtNUMBERSON
        '
        Me.txtNUMBERSON.Location = New System.Drawing.Point(104, 115)
        Me.txtNUMBERSON.Name = "txtNUMBERSON"
        Me.txtNUMBERSON.Size = New System.Drawing.Size(136, 25)
        Me.txtNUMBERSON.TabIndex = 34
        '
        'cmdDataError
        '
        Me.cmdDataError.Location = New System.Drawing.Point(246, 146)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(110, 27)
        Me.cmdDataError.TabIndex = 35
        Me.cmdDataError.Text = "ข้อผิดพลาด"
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(246, 53)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(110, 27)
        Me.cmdSearhFromHome.TabIndex = 36
        Me.cmdSearhFromHome.Text = "ค้นหาจากบ้าน"
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Location = New System.Drawing.Point(486, 53)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(110, 27)
        Me.cmdDetail.TabIndex = 37
        Me.cmdDetail.Text = "รายละเอียด"
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'optSelect1
        '
        Me.optSelect1.Location = New System.Drawing.Point(2, 2)
        Me.optSelect1.Name = "optSelect1"
        Me.optSelect1.Size = New System.Drawing.Size(75, 22)
        Me.optSelect1.TabIndex = 38
        Me.optSelect1.Text = "ทั้งหมด"
        Me.optSelect1.UseVisualStyleBackColor = True
        '
        'optSelect2
        '
        Me.optSelect2.Location = New System.Drawing.Point(79, 2)
        Me.optSelect2.Name = "optSelect2"
        Me.optSelect2.Size = New System.Drawing.Size(124, 22)
        Me.optSelect2.TabIndex = 39
        Me.optSelect2.Text = "ยังไม่ได้สำรวจ"
        Me.optSelect2.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 22)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker1.TabIndex = 40
        Me.DateTimePicker1.Visible = False
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Location = New System.Drawing.Point(104, 22)
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(102, 25)
        Me.txtDATE_SERV.TabIndex = 41
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(210, 22)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 25)
        Me.cmdDATE_SERV.TabIndex = 42
        Me.cmdDATE_SERV.Text = "..."
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        '
        'txtTOTALSON
        '
        Me.txtTOTALSON.Location = New System.Drawing.Point(824, 84)
        Me.txtTOTALSON.Name = "txtTOTALSON"
        Me.txtTOTALSON.Size = New System.Drawing.Size(136, 25)
        Me.txtTOTALSON.TabIndex = 43
        '
        'optSelect3
        '
        Me.optSelect3.Location = New System.Drawing.Point(205, 2)
        Me.optSelect3.Name = "optSelect3"
        Me.optSelect3.Size = New System.Drawing.Size(89, 22)
        Me.optSelect3.TabIndex = 44
        Me.optSelect3.Text = "สำรวจแล้ว"
        Me.optSelect3.UseVisualStyleBackColor = True
        '
        'lblUpdate
        '
        Me.lblUpdate.Location = New System.Drawing.Point(726, 115)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(230, 22)
        Me.lblUpdate.TabIndex = 45
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(6, 146)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(230, 22)
        Me.Label24.TabIndex = 46
        '
        'ToolTip1
        '
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButton1)
        Me.Panel5.Controls.Add(Me.RadioButton2)
        Me.Panel5.Location = New System.Drawing.Point(486, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(228, 26)
        Me.Panel5.TabIndex = 47
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(107, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(117, 22)
        Me.RadioButton2.TabIndex = 48
        Me.RadioButton2.Text = "ตั้งแต่วันที่สำรวจ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(2, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(103, 22)
        Me.RadioButton1.TabIndex = 49
        Me.RadioButton1.Text = "ทุกวันที่"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Checked = True
        '
        'cboVillage
        '
        Me.cboVillage.Location = New System.Drawing.Point(104, 6)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(136, 25)
        Me.cboVillage.TabIndex = 50
        '
        'chkVill
        '
        Me.chkVill.Location = New System.Drawing.Point(362, 8)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(120, 24)
        Me.chkVill.TabIndex = 3
        Me.chkVill.Text = "เลือกหมู่บ้าน"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Location = New System.Drawing.Point(246, 6)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(110, 27)
        Me.cmdProcess.TabIndex = 51
        Me.cmdProcess.Text = "แสดงรายชื่อ"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 52
        Me.Label14.AutoSize = True
        Me.Label14.Text = "หมู่บ้าน"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 53
        Me.Label1.AutoSize = True
        Me.Label1.Text = "PID"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(246, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 54
        Me.Label11.AutoSize = True
        Me.Label11.Text = "HN"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(486, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 55
        Me.Label12.AutoSize = True
        Me.Label12.Text = "เลขประชาชน"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(726, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 56
        Me.Label5.AutoSize = True
        Me.Label5.Text = "ชื่อ"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 57
        Me.Label6.AutoSize = True
        Me.Label6.Text = "นามสกุล"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 58
        Me.Label10.AutoSize = True
        Me.Label10.Text = "วันที่สำรวจ"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 59
        Me.Label3.AutoSize = True
        Me.Label3.Text = "วิธีคุมกำเนิด"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 17)
        Me.Label25.TabIndex = 60
        Me.Label25.AutoSize = True
        Me.Label25.Text = "เหตุที่ไม่คุม"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(726, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 61
        Me.Label2.AutoSize = True
        Me.Label2.Text = "บุตรทั้งหมด"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 119)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 62
        Me.Label15.AutoSize = True
        Me.Label15.Text = "บุตรมีชีวิต"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(246, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 63
        Me.Label9.AutoSize = True
        Me.Label9.Text = "แท้งบุตร"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(486, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 64
        Me.Label4.AutoSize = True
        Me.Label4.Text = "ตายคลอด"
        '
        'frmWomen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 663)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWomen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลหญิงวัยเจริญพันธุ์ (WOMEN)"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
