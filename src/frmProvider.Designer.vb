<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProvider
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPrename As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboSEX As System.Windows.Forms.ComboBox
    Friend WithEvents txtBirth As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cldBirth As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtProviderType As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cldStartDate As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtOutDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cldOutDate As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMoveForm As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMoveTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdSearch1 As System.Windows.Forms.Button
    Friend WithEvents cmdSearch2 As System.Windows.Forms.Button
    Friend WithEvents chkUser As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHospName As System.Windows.Forms.Label
    Friend WithEvents lblHospName2 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProvider))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRegisterno = New System.Windows.Forms.TextBox()
        Me.txtCouncil = New System.Windows.Forms.MaskedTextBox()
        Me.cboCouncil = New System.Windows.Forms.ComboBox()
        Me.cboPrename = New System.Windows.Forms.ComboBox()
        Me.cboPROVIDERTYPE = New System.Windows.Forms.ComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lblCIDError = New System.Windows.Forms.Label()
        Me.cmdAddPerson2 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblPROVIDER_ID = New System.Windows.Forms.TextBox()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPOSITION = New System.Windows.Forms.TextBox()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.txtPrename = New System.Windows.Forms.MaskedTextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.MaskedTextBox()
        Me.cboSEX = New System.Windows.Forms.ComboBox()
        Me.txtBirth = New System.Windows.Forms.MaskedTextBox()
        Me.cldBirth = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtProviderType = New System.Windows.Forms.MaskedTextBox()
        Me.txtStartDate = New System.Windows.Forms.MaskedTextBox()
        Me.cldStartDate = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtOutDate = New System.Windows.Forms.MaskedTextBox()
        Me.cldOutDate = New System.Windows.Forms.Button()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtMoveForm = New System.Windows.Forms.MaskedTextBox()
        Me.txtMoveTo = New System.Windows.Forms.MaskedTextBox()
        Me.cmdSearch1 = New System.Windows.Forms.Button()
        Me.cmdSearch2 = New System.Windows.Forms.Button()
        Me.chkUser = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdFingerPrint = New System.Windows.Forms.Button()
        Me.lblHospName = New System.Windows.Forms.Label()
        Me.lblHospName2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRegisterno)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCouncil)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cboCouncil)
        Me.GroupBox1.Controls.Add(Me.cboPrename)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDERTYPE)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.lblCIDError)
        Me.GroupBox1.Controls.Add(Me.lblPROVIDER_ID)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.txtPOSITION)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtPrename)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.cboSEX)
        Me.GroupBox1.Controls.Add(Me.txtBirth)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.cldBirth)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.txtProviderType)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtStartDate)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.cldStartDate)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.txtOutDate)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.cldOutDate)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtMoveForm)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtMoveTo)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.chkUser)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.cmdFingerPrint)
        Me.GroupBox1.Controls.Add(Me.lblHospName)
        Me.GroupBox1.Controls.Add(Me.lblHospName2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 363)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "ข้อมูลผู้ให้บริการ"
        '
        'txtRegisterno
        '
        Me.txtRegisterno.Location = New System.Drawing.Point(104, 22)
        Me.txtRegisterno.Name = "txtRegisterno"
        Me.txtRegisterno.Size = New System.Drawing.Size(136, 25)
        Me.txtRegisterno.TabIndex = 1
        '
        'txtCouncil
        '
        Me.txtCouncil.Location = New System.Drawing.Point(344, 22)
        Me.txtCouncil.Name = "txtCouncil"
        Me.txtCouncil.Size = New System.Drawing.Size(60, 25)
        Me.txtCouncil.TabIndex = 2
        '
        'cboCouncil
        '
        Me.cboCouncil.Location = New System.Drawing.Point(408, 22)
        Me.cboCouncil.Name = "cboCouncil"
        Me.cboCouncil.Size = New System.Drawing.Size(312, 25)
        Me.cboCouncil.TabIndex = 3
        '
        'cboPrename
        '
        Me.cboPrename.Location = New System.Drawing.Point(824, 22)
        Me.cboPrename.Name = "cboPrename"
        Me.cboPrename.Size = New System.Drawing.Size(136, 25)
        Me.cboPrename.TabIndex = 4
        '
        'cboPROVIDERTYPE
        '
        Me.cboPROVIDERTYPE.Location = New System.Drawing.Point(104, 53)
        Me.cboPROVIDERTYPE.Name = "cboPROVIDERTYPE"
        Me.cboPROVIDERTYPE.Size = New System.Drawing.Size(136, 25)
        Me.cboPROVIDERTYPE.TabIndex = 5
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 373)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 200)
        Me.ListView1.TabIndex = 6
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'lblCIDError
        '
        Me.lblCIDError.Location = New System.Drawing.Point(246, 53)
        Me.lblCIDError.Name = "lblCIDError"
        Me.lblCIDError.Size = New System.Drawing.Size(230, 22)
        Me.lblCIDError.TabIndex = 7
        '
        'cmdAddPerson2
        '
        Me.cmdAddPerson2.Location = New System.Drawing.Point(6, 577)
        Me.cmdAddPerson2.Name = "cmdAddPerson2"
        Me.cmdAddPerson2.Size = New System.Drawing.Size(110, 27)
        Me.cmdAddPerson2.TabIndex = 8
        Me.cmdAddPerson2.Text = "เพิ่มข้อมูล"
        Me.cmdAddPerson2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(246, 577)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'lblPROVIDER_ID
        '
        Me.lblPROVIDER_ID.Location = New System.Drawing.Point(584, 53)
        Me.lblPROVIDER_ID.Name = "lblPROVIDER_ID"
        Me.lblPROVIDER_ID.Size = New System.Drawing.Size(136, 25)
        Me.lblPROVIDER_ID.TabIndex = 10
        '
        'chkCancle
        '
        Me.chkCancle.Location = New System.Drawing.Point(726, 53)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(230, 24)
        Me.chkCancle.TabIndex = 11
        Me.chkCancle.Text = "ยกเลิกการใช้งาน"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(486, 577)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(110, 27)
        Me.cmdDel.TabIndex = 12
        Me.cmdDel.Text = "ลบ"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'lblErrorCode
        '
        Me.lblErrorCode.Location = New System.Drawing.Point(726, 577)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.Size = New System.Drawing.Size(230, 22)
        Me.lblErrorCode.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 608)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(230, 22)
        Me.Label18.TabIndex = 14
        '
        'txtPOSITION
        '
        Me.txtPOSITION.Location = New System.Drawing.Point(104, 84)
        Me.txtPOSITION.Name = "txtPOSITION"
        Me.txtPOSITION.Size = New System.Drawing.Size(136, 25)
        Me.txtPOSITION.TabIndex = 15
        '
        'txtCID
        '
        Me.txtCID.Location = New System.Drawing.Point(344, 84)
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(136, 25)
        Me.txtCID.TabIndex = 16
        Me.txtCID.Mask = "0000000000000"
        '
        'txtPrename
        '
        Me.txtPrename.Location = New System.Drawing.Point(584, 84)
        Me.txtPrename.Name = "txtPrename"
        Me.txtPrename.Size = New System.Drawing.Size(136, 25)
        Me.txtPrename.TabIndex = 17
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(824, 84)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 25)
        Me.txtName.TabIndex = 18
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(104, 115)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(136, 25)
        Me.txtLName.TabIndex = 19
        '
        'txtSex
        '
        Me.txtSex.Location = New System.Drawing.Point(344, 115)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(60, 25)
        Me.txtSex.TabIndex = 20
        '
        'cboSEX
        '
        Me.cboSEX.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboSEX.Location = New System.Drawing.Point(408, 115)
        Me.cboSEX.Name = "cboSEX"
        Me.cboSEX.Size = New System.Drawing.Size(312, 25)
        Me.cboSEX.TabIndex = 21
        '
        'txtBirth
        '
        Me.txtBirth.Location = New System.Drawing.Point(824, 115)
        Me.txtBirth.Name = "txtBirth"
        Me.txtBirth.Size = New System.Drawing.Size(102, 25)
        Me.txtBirth.TabIndex = 22
        Me.txtBirth.Mask = "00/00/0000"
        Me.txtBirth.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtBirth.ValidatingType = GetType(Date)
        '
        'cldBirth
        '
        Me.cldBirth.Location = New System.Drawing.Point(930, 115)
        Me.cldBirth.Name = "cldBirth"
        Me.cldBirth.Size = New System.Drawing.Size(30, 25)
        Me.cldBirth.TabIndex = 23
        Me.cldBirth.Text = "..."
        Me.cldBirth.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(824, 115)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker1.TabIndex = 24
        Me.DateTimePicker1.Visible = False
        '
        'txtProviderType
        '
        Me.txtProviderType.Location = New System.Drawing.Point(104, 146)
        Me.txtProviderType.Name = "txtProviderType"
        Me.txtProviderType.Size = New System.Drawing.Size(136, 25)
        Me.txtProviderType.TabIndex = 25
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(344, 146)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(102, 25)
        Me.txtStartDate.TabIndex = 26
        Me.txtStartDate.Mask = "00/00/0000"
        Me.txtStartDate.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtStartDate.ValidatingType = GetType(Date)
        '
        'cldStartDate
        '
        Me.cldStartDate.Location = New System.Drawing.Point(450, 146)
        Me.cldStartDate.Name = "cldStartDate"
        Me.cldStartDate.Size = New System.Drawing.Size(30, 25)
        Me.cldStartDate.TabIndex = 27
        Me.cldStartDate.Text = "..."
        Me.cldStartDate.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(344, 146)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker2.TabIndex = 28
        Me.DateTimePicker2.Visible = False
        '
        'txtOutDate
        '
        Me.txtOutDate.Location = New System.Drawing.Point(584, 146)
        Me.txtOutDate.Name = "txtOutDate"
        Me.txtOutDate.Size = New System.Drawing.Size(102, 25)
        Me.txtOutDate.TabIndex = 29
        Me.txtOutDate.Mask = "00/00/0000"
        Me.txtOutDate.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtOutDate.ValidatingType = GetType(Date)
        '
        'cldOutDate
        '
        Me.cldOutDate.Location = New System.Drawing.Point(690, 146)
        Me.cldOutDate.Name = "cldOutDate"
        Me.cldOutDate.Size = New System.Drawing.Size(30, 25)
        Me.cldOutDate.TabIndex = 30
        Me.cldOutDate.Text = "..."
        Me.cldOutDate.UseVisualStyleBackColor = True
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(584, 146)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker3.TabIndex = 31
        Me.DateTimePicker3.Visible = False
        '
        'txtMoveForm
        '
        Me.txtMoveForm.Location = New System.Drawing.Point(824, 146)
        Me.txtMoveForm.Name = "txtMoveForm"
        Me.txtMoveForm.Size = New System.Drawing.Size(136, 25)
        Me.txtMoveForm.TabIndex = 32
        '
        'txtMoveTo
        '
        Me.txtMoveTo.Location = New System.Drawing.Point(104, 177)
        Me.txtMoveTo.Name = "txtMoveTo"
        Me.txtMoveTo.Size = New System.Drawing.Size(136, 25)
        Me.txtMoveTo.TabIndex = 33
        '
        'cmdSearch1
        '
        Me.cmdSearch1.Location = New System.Drawing.Point(246, 608)
        Me.cmdSearch1.Name = "cmdSearch1"
        Me.cmdSearch1.Size = New System.Drawing.Size(110, 27)
        Me.cmdSearch1.TabIndex = 34
        Me.cmdSearch1.Text = "..."
        Me.cmdSearch1.UseVisualStyleBackColor = True
        '
        'cmdSearch2
        '
        Me.cmdSearch2.Location = New System.Drawing.Point(486, 608)
        Me.cmdSearch2.Name = "cmdSearch2"
        Me.cmdSearch2.Size = New System.Drawing.Size(110, 27)
        Me.cmdSearch2.TabIndex = 35
        Me.cmdSearch2.Text = "..."
        Me.cmdSearch2.UseVisualStyleBackColor = True
        '
        'chkUser
        '
        Me.chkUser.Location = New System.Drawing.Point(246, 177)
        Me.chkUser.Name = "chkUser"
        Me.chkUser.Size = New System.Drawing.Size(230, 24)
        Me.chkUser.TabIndex = 36
        Me.chkUser.Text = "สร้างผู้ใช้งานโปรแกรม"
        Me.chkUser.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(486, 177)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(150, 150)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(646, 177)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 27)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "เลือกรูป"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdFingerPrint
        '
        Me.cmdFingerPrint.Location = New System.Drawing.Point(646, 210)
        Me.cmdFingerPrint.Name = "cmdFingerPrint"
        Me.cmdFingerPrint.Size = New System.Drawing.Size(150, 27)
        Me.cmdFingerPrint.TabIndex = 39
        Me.cmdFingerPrint.Text = "ลงทะเบียนลายนิ้วมือ"
        Me.cmdFingerPrint.UseVisualStyleBackColor = True
        '
        'lblHospName
        '
        Me.lblHospName.Location = New System.Drawing.Point(726, 177)
        Me.lblHospName.Name = "lblHospName"
        Me.lblHospName.Size = New System.Drawing.Size(230, 22)
        Me.lblHospName.TabIndex = 38
        '
        'lblHospName2
        '
        Me.lblHospName2.Location = New System.Drawing.Point(6, 331)
        Me.lblHospName2.Name = "lblHospName2"
        Me.lblHospName2.Size = New System.Drawing.Size(230, 22)
        Me.lblHospName2.TabIndex = 39
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 40
        Me.Label13.AutoSize = True
        Me.Label13.Text = "Registerno"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(246, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 17)
        Me.Label16.TabIndex = 41
        Me.Label16.AutoSize = True
        Me.Label16.Text = "Council"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(726, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 17)
        Me.Label19.TabIndex = 42
        Me.Label19.AutoSize = True
        Me.Label19.Text = "Prename"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 17)
        Me.Label20.TabIndex = 43
        Me.Label20.AutoSize = True
        Me.Label20.Text = "PROVIDERTYPE"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(486, 57)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 17)
        Me.Label21.TabIndex = 44
        Me.Label21.AutoSize = True
        Me.Label21.Text = "PROVIDER_ID"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 17)
        Me.Label22.TabIndex = 45
        Me.Label22.AutoSize = True
        Me.Label22.Text = "POSITION"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(246, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 17)
        Me.Label23.TabIndex = 46
        Me.Label23.AutoSize = True
        Me.Label23.Text = "CID"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(486, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 17)
        Me.Label24.TabIndex = 47
        Me.Label24.AutoSize = True
        Me.Label24.Text = "Prename"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(726, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 17)
        Me.Label25.TabIndex = 48
        Me.Label25.AutoSize = True
        Me.Label25.Text = "Name"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 17)
        Me.Label26.TabIndex = 49
        Me.Label26.AutoSize = True
        Me.Label26.Text = "LName"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(246, 119)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 17)
        Me.Label27.TabIndex = 50
        Me.Label27.AutoSize = True
        Me.Label27.Text = "Sex"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(726, 119)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 17)
        Me.Label28.TabIndex = 51
        Me.Label28.AutoSize = True
        Me.Label28.Text = "Birth"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 150)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 17)
        Me.Label29.TabIndex = 52
        Me.Label29.AutoSize = True
        Me.Label29.Text = "ProviderType"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(246, 150)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 17)
        Me.Label30.TabIndex = 53
        Me.Label30.AutoSize = True
        Me.Label30.Text = "StartDate"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(486, 150)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 17)
        Me.Label31.TabIndex = 54
        Me.Label31.AutoSize = True
        Me.Label31.Text = "OutDate"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(726, 150)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 17)
        Me.Label32.TabIndex = 55
        Me.Label32.AutoSize = True
        Me.Label32.Text = "MoveForm"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(6, 181)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(96, 17)
        Me.Label33.TabIndex = 56
        Me.Label33.AutoSize = True
        Me.Label33.Text = "MoveTo"
        '
        'frmProvider
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 645)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdAddPerson2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmdSearch1)
        Me.Controls.Add(Me.cmdSearch2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProvider"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลผู้ให้บริการ (PROVIDER)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
