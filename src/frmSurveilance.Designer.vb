Partial Class frmSurveilance
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSurveilance))
        Me.lblDIAGCODE = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.lblDIAGCODE_DESC = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtILLDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkHome = New System.Windows.Forms.CheckBox()
        Me.txtHOUSE = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblORGANISM = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtORGANISM = New System.Windows.Forms.MaskedTextBox()
        Me.cboCOMPLICATION = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtCOMPLICATION = New System.Windows.Forms.MaskedTextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCODE506 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSYNDROME = New System.Windows.Forms.Label()
        Me.lblSYNDROME_DESC = New System.Windows.Forms.Label()
        Me.chkDateToday = New System.Windows.Forms.CheckBox()
        Me.cboCHANGWAT = New System.Windows.Forms.ComboBox()
        Me.txtCHANGWAT = New System.Windows.Forms.MaskedTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboAMPHUR = New System.Windows.Forms.ComboBox()
        Me.txtAMPUR = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboTAMBON = New System.Windows.Forms.ComboBox()
        Me.txtTAMBON = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtVILLAGE = New System.Windows.Forms.MaskedTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.txtPTSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optPTSTATUS2 = New System.Windows.Forms.RadioButton()
        Me.optPTSTATUS1 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optPTSTATUS9 = New System.Windows.Forms.RadioButton()
        Me.optPTSTATUS3 = New System.Windows.Forms.RadioButton()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDATE_SAVE = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.cmdDrugDel = New System.Windows.Forms.Button()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.txtLONGITUDE = New System.Windows.Forms.TextBox()
        Me.txtLATITUDE = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblE0 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblE1 = New System.Windows.Forms.Label()
        Me.lblUpdate = New System.Windows.Forms.MaskedTextBox()
        Me.lblDateServ = New System.Windows.Forms.MaskedTextBox()
        Me.chkAddeess1 = New System.Windows.Forms.CheckBox()
        Me.chkAddeess2 = New System.Windows.Forms.CheckBox()
        Me.cboRace1 = New System.Windows.Forms.ComboBox()
        Me.txtRace1 = New System.Windows.Forms.MaskedTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboSchool = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboClass = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblSchool = New System.Windows.Forms.Label()
        Me.lblClass = New System.Windows.Forms.Label()
        Me.chkStudent = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmd506 = New System.Windows.Forms.Button()
        Me.cmdPrintDrug = New System.Windows.Forms.Button()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.cmdDATE_DEATH = New System.Windows.Forms.Button()
        Me.cmdILLDATE = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDIAGCODE
        '
        Me.lblDIAGCODE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDIAGCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDIAGCODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDIAGCODE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDIAGCODE.Location = New System.Drawing.Point(153, 9)
        Me.lblDIAGCODE.Name = "lblDIAGCODE"
        Me.lblDIAGCODE.Size = New System.Drawing.Size(64, 24)
        Me.lblDIAGCODE.TabIndex = 796
        Me.lblDIAGCODE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label82
        '
        Me.Label82.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label82.Location = New System.Drawing.Point(63, 14)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(84, 17)
        Me.Label82.TabIndex = 803
        Me.Label82.Text = "รหัสการวินิจฉัย"
        '
        'lblDIAGCODE_DESC
        '
        Me.lblDIAGCODE_DESC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDIAGCODE_DESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDIAGCODE_DESC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDIAGCODE_DESC.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDIAGCODE_DESC.Location = New System.Drawing.Point(223, 9)
        Me.lblDIAGCODE_DESC.Name = "lblDIAGCODE_DESC"
        Me.lblDIAGCODE_DESC.Size = New System.Drawing.Size(426, 24)
        Me.lblDIAGCODE_DESC.TabIndex = 804
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(252, 109)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 808
        '
        'txtILLDATE
        '
        Me.txtILLDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtILLDATE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtILLDATE.Location = New System.Drawing.Point(153, 109)
        Me.txtILLDATE.Mask = "00/00/0000"
        Me.txtILLDATE.Name = "txtILLDATE"
        Me.txtILLDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtILLDATE.TabIndex = 1
        Me.txtILLDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtILLDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtILLDATE.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(81, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 17)
        Me.Label9.TabIndex = 805
        Me.Label9.Text = "วันที่เริ่มป่วย"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(73, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 17)
        Me.Label2.TabIndex = 809
        Me.Label2.Text = "ที่อยู่ขณะป่วย"
        '
        'chkHome
        '
        Me.chkHome.AutoSize = True
        Me.chkHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkHome.Location = New System.Drawing.Point(153, 135)
        Me.chkHome.Name = "chkHome"
        Me.chkHome.Size = New System.Drawing.Size(200, 21)
        Me.chkHome.TabIndex = 810
        Me.chkHome.Text = "ตามข้อมูลที่บันทึกไว้ในแฟ้ม HOME"
        Me.chkHome.UseVisualStyleBackColor = True
        '
        'txtHOUSE
        '
        Me.txtHOUSE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHOUSE.Location = New System.Drawing.Point(153, 158)
        Me.txtHOUSE.Name = "txtHOUSE"
        Me.txtHOUSE.Size = New System.Drawing.Size(134, 25)
        Me.txtHOUSE.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(92, 161)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 17)
        Me.Label20.TabIndex = 827
        Me.Label20.Text = "บ้านเลขที่"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(255, 245)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 17)
        Me.Label19.TabIndex = 841
        Me.Label19.Text = "ลองจิจูด"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(107, 245)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 17)
        Me.Label18.TabIndex = 840
        Me.Label18.Text = "ละติจูด"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(74, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 17)
        Me.Label17.TabIndex = 839
        Me.Label17.Text = "ที่ตั้งพิกัดที่อยู่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DateTimePicker2.Location = New System.Drawing.Point(252, 301)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker2.TabIndex = 847
        '
        'txtDATE_DEATH
        '
        Me.txtDATE_DEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DEATH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDATE_DEATH.Location = New System.Drawing.Point(153, 301)
        Me.txtDATE_DEATH.Mask = "00/00/0000"
        Me.txtDATE_DEATH.Name = "txtDATE_DEATH"
        Me.txtDATE_DEATH.Size = New System.Drawing.Size(93, 25)
        Me.txtDATE_DEATH.TabIndex = 10
        Me.txtDATE_DEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DEATH.ValidatingType = GetType(Date)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(79, 305)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 17)
        Me.Label3.TabIndex = 844
        Me.Label3.Text = "วันที่เสียชีวิต"
        '
        'lblORGANISM
        '
        Me.lblORGANISM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblORGANISM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblORGANISM.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblORGANISM.Location = New System.Drawing.Point(202, 359)
        Me.lblORGANISM.Name = "lblORGANISM"
        Me.lblORGANISM.Size = New System.Drawing.Size(363, 24)
        Me.lblORGANISM.TabIndex = 850
        Me.lblORGANISM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(62, 363)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(85, 17)
        Me.Label86.TabIndex = 849
        Me.Label86.Text = "ชนิดของเชื้อโรค"
        '
        'txtORGANISM
        '
        Me.txtORGANISM.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtORGANISM.HidePromptOnLeave = True
        Me.txtORGANISM.Location = New System.Drawing.Point(153, 359)
        Me.txtORGANISM.Mask = "0000"
        Me.txtORGANISM.Name = "txtORGANISM"
        Me.txtORGANISM.Size = New System.Drawing.Size(45, 25)
        Me.txtORGANISM.TabIndex = 12
        Me.txtORGANISM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboCOMPLICATION
        '
        Me.cboCOMPLICATION.DropDownWidth = 316
        Me.cboCOMPLICATION.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboCOMPLICATION.FormattingEnabled = True
        Me.cboCOMPLICATION.Location = New System.Drawing.Point(202, 330)
        Me.cboCOMPLICATION.Name = "cboCOMPLICATION"
        Me.cboCOMPLICATION.Size = New System.Drawing.Size(363, 25)
        Me.cboCOMPLICATION.TabIndex = 854
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(69, 333)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(78, 17)
        Me.Label39.TabIndex = 852
        Me.Label39.Text = "สาเหตุการป่วย"
        '
        'txtCOMPLICATION
        '
        Me.txtCOMPLICATION.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCOMPLICATION.HidePromptOnLeave = True
        Me.txtCOMPLICATION.Location = New System.Drawing.Point(153, 330)
        Me.txtCOMPLICATION.Mask = "000"
        Me.txtCOMPLICATION.Name = "txtCOMPLICATION"
        Me.txtCOMPLICATION.Size = New System.Drawing.Size(45, 25)
        Me.txtCOMPLICATION.TabIndex = 11
        Me.txtCOMPLICATION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 469)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(148, 17)
        Me.Label42.TabIndex = 858
        Me.Label42.Text = "ประวัติข้อมูลโรคที่ต้องเผ้าระวัง"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 497)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(887, 98)
        Me.ListView1.TabIndex = 857
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(653, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 17)
        Me.Label4.TabIndex = 860
        Me.Label4.Text = "รหัส 506"
        '
        'lblCODE506
        '
        Me.lblCODE506.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCODE506.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCODE506.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCODE506.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCODE506.Location = New System.Drawing.Point(713, 9)
        Me.lblCODE506.Name = "lblCODE506"
        Me.lblCODE506.Size = New System.Drawing.Size(64, 24)
        Me.lblCODE506.TabIndex = 859
        Me.lblCODE506.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 17)
        Me.Label6.TabIndex = 862
        Me.Label6.Text = "รหัสกลุ่มอาการที่เฝ้าระวัง"
        '
        'lblSYNDROME
        '
        Me.lblSYNDROME.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSYNDROME.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSYNDROME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSYNDROME.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSYNDROME.Location = New System.Drawing.Point(153, 38)
        Me.lblSYNDROME.Name = "lblSYNDROME"
        Me.lblSYNDROME.Size = New System.Drawing.Size(64, 24)
        Me.lblSYNDROME.TabIndex = 861
        Me.lblSYNDROME.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSYNDROME_DESC
        '
        Me.lblSYNDROME_DESC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSYNDROME_DESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSYNDROME_DESC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSYNDROME_DESC.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSYNDROME_DESC.ForeColor = System.Drawing.Color.Blue
        Me.lblSYNDROME_DESC.Location = New System.Drawing.Point(223, 38)
        Me.lblSYNDROME_DESC.Name = "lblSYNDROME_DESC"
        Me.lblSYNDROME_DESC.Size = New System.Drawing.Size(426, 37)
        Me.lblSYNDROME_DESC.TabIndex = 863
        '
        'chkDateToday
        '
        Me.chkDateToday.AutoSize = True
        Me.chkDateToday.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDateToday.Location = New System.Drawing.Point(280, 112)
        Me.chkDateToday.Name = "chkDateToday"
        Me.chkDateToday.Size = New System.Drawing.Size(145, 21)
        Me.chkDateToday.TabIndex = 864
        Me.chkDateToday.Text = "วันเดียวกับวันที่รับบริการ"
        Me.chkDateToday.UseVisualStyleBackColor = True
        '
        'cboCHANGWAT
        '
        Me.cboCHANGWAT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboCHANGWAT.FormattingEnabled = True
        Me.cboCHANGWAT.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboCHANGWAT.Location = New System.Drawing.Point(191, 186)
        Me.cboCHANGWAT.Name = "cboCHANGWAT"
        Me.cboCHANGWAT.Size = New System.Drawing.Size(141, 25)
        Me.cboCHANGWAT.TabIndex = 875
        '
        'txtCHANGWAT
        '
        Me.txtCHANGWAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWAT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCHANGWAT.Location = New System.Drawing.Point(153, 186)
        Me.txtCHANGWAT.Mask = "00"
        Me.txtCHANGWAT.Name = "txtCHANGWAT"
        Me.txtCHANGWAT.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWAT.TabIndex = 6
        Me.txtCHANGWAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.Location = New System.Drawing.Point(106, 189)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 17)
        Me.Label15.TabIndex = 874
        Me.Label15.Text = "จังหวัด"
        '
        'cboAMPHUR
        '
        Me.cboAMPHUR.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboAMPHUR.FormattingEnabled = True
        Me.cboAMPHUR.Location = New System.Drawing.Point(445, 186)
        Me.cboAMPHUR.Name = "cboAMPHUR"
        Me.cboAMPHUR.Size = New System.Drawing.Size(204, 25)
        Me.cboAMPHUR.TabIndex = 873
        '
        'txtAMPUR
        '
        Me.txtAMPUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAMPUR.Location = New System.Drawing.Point(408, 186)
        Me.txtAMPUR.Mask = "00"
        Me.txtAMPUR.Name = "txtAMPUR"
        Me.txtAMPUR.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR.TabIndex = 5
        Me.txtAMPUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(367, 191)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 17)
        Me.Label14.TabIndex = 872
        Me.Label14.Text = "อำเภอ"
        '
        'cboTAMBON
        '
        Me.cboTAMBON.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboTAMBON.FormattingEnabled = True
        Me.cboTAMBON.Location = New System.Drawing.Point(190, 214)
        Me.cboTAMBON.Name = "cboTAMBON"
        Me.cboTAMBON.Size = New System.Drawing.Size(248, 25)
        Me.cboTAMBON.TabIndex = 871
        '
        'txtTAMBON
        '
        Me.txtTAMBON.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTAMBON.Location = New System.Drawing.Point(153, 214)
        Me.txtTAMBON.Mask = "00"
        Me.txtTAMBON.Name = "txtTAMBON"
        Me.txtTAMBON.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON.TabIndex = 4
        Me.txtTAMBON.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(112, 219)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 17)
        Me.Label13.TabIndex = 870
        Me.Label13.Text = "ตำบล"
        '
        'txtVILLAGE
        '
        Me.txtVILLAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtVILLAGE.Location = New System.Drawing.Point(337, 158)
        Me.txtVILLAGE.Mask = "00"
        Me.txtVILLAGE.Name = "txtVILLAGE"
        Me.txtVILLAGE.Size = New System.Drawing.Size(42, 25)
        Me.txtVILLAGE.TabIndex = 3
        Me.txtVILLAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(295, 163)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 17)
        Me.Label12.TabIndex = 869
        Me.Label12.Text = "หมู่ที่"
        '
        'ListView5
        '
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(153, 383)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(451, 213)
        Me.ListView5.TabIndex = 877
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'txtPTSTATUS
        '
        Me.txtPTSTATUS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPTSTATUS.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPTSTATUS.HidePromptOnLeave = True
        Me.txtPTSTATUS.Location = New System.Drawing.Point(153, 272)
        Me.txtPTSTATUS.Mask = "0"
        Me.txtPTSTATUS.Name = "txtPTSTATUS"
        Me.txtPTSTATUS.Size = New System.Drawing.Size(29, 25)
        Me.txtPTSTATUS.TabIndex = 9
        Me.txtPTSTATUS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPTSTATUS.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(81, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 879
        Me.Label1.Text = "สภาพผู้ป่วย"
        '
        'optPTSTATUS2
        '
        Me.optPTSTATUS2.AutoSize = True
        Me.optPTSTATUS2.Location = New System.Drawing.Point(75, 2)
        Me.optPTSTATUS2.Name = "optPTSTATUS2"
        Me.optPTSTATUS2.Size = New System.Drawing.Size(70, 21)
        Me.optPTSTATUS2.TabIndex = 710
        Me.optPTSTATUS2.TabStop = True
        Me.optPTSTATUS2.Text = "2 = ตาย"
        Me.optPTSTATUS2.UseVisualStyleBackColor = True
        '
        'optPTSTATUS1
        '
        Me.optPTSTATUS1.AutoSize = True
        Me.optPTSTATUS1.Location = New System.Drawing.Point(3, 2)
        Me.optPTSTATUS1.Name = "optPTSTATUS1"
        Me.optPTSTATUS1.Size = New System.Drawing.Size(71, 21)
        Me.optPTSTATUS1.TabIndex = 709
        Me.optPTSTATUS1.TabStop = True
        Me.optPTSTATUS1.Text = "1 = หาย"
        Me.optPTSTATUS1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optPTSTATUS9)
        Me.Panel3.Controls.Add(Me.optPTSTATUS2)
        Me.Panel3.Controls.Add(Me.optPTSTATUS1)
        Me.Panel3.Controls.Add(Me.optPTSTATUS3)
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(185, 272)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(446, 25)
        Me.Panel3.TabIndex = 880
        '
        'optPTSTATUS9
        '
        Me.optPTSTATUS9.AutoSize = True
        Me.optPTSTATUS9.Location = New System.Drawing.Point(271, 3)
        Me.optPTSTATUS9.Name = "optPTSTATUS9"
        Me.optPTSTATUS9.Size = New System.Drawing.Size(89, 21)
        Me.optPTSTATUS9.TabIndex = 713
        Me.optPTSTATUS9.TabStop = True
        Me.optPTSTATUS9.Text = "9 = ไม่ทราบ"
        Me.optPTSTATUS9.UseVisualStyleBackColor = True
        '
        'optPTSTATUS3
        '
        Me.optPTSTATUS3.AutoSize = True
        Me.optPTSTATUS3.Location = New System.Drawing.Point(162, 2)
        Me.optPTSTATUS3.Name = "optPTSTATUS3"
        Me.optPTSTATUS3.Size = New System.Drawing.Size(103, 21)
        Me.optPTSTATUS3.TabIndex = 711
        Me.optPTSTATUS3.TabStop = True
        Me.optPTSTATUS3.Text = "3 = ยังรักษาอยู่"
        Me.optPTSTATUS3.UseVisualStyleBackColor = True
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(154, 387)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(46, 25)
        Me.txtPROVIDER.TabIndex = 881
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(206, 387)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 883
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(43, 390)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.TabIndex = 882
        Me.Label5.Text = "ผู้ให้บริการ/ผู้บันทึก"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(72, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 17)
        Me.Label7.TabIndex = 885
        Me.Label7.Text = "วันที่รับบริการ"
        '
        'lblDATE_SAVE
        '
        Me.lblDATE_SAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDATE_SAVE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDATE_SAVE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDATE_SAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDATE_SAVE.Location = New System.Drawing.Point(153, 80)
        Me.lblDATE_SAVE.Name = "lblDATE_SAVE"
        Me.lblDATE_SAVE.Size = New System.Drawing.Size(119, 24)
        Me.lblDATE_SAVE.TabIndex = 884
        Me.lblDATE_SAVE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(655, 43)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugAdd.TabIndex = 991
        Me.ToolTip1.SetToolTip(Me.cmdDrugAdd, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDrugDel.Image = My.Resources.Resources.a_minus
        Me.cmdDrugDel.Location = New System.Drawing.Point(693, 43)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDel.TabIndex = 990
        Me.ToolTip1.SetToolTip(Me.cmdDrugDel, "ใช้ลบข้อมูล")
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'cmdMap
        '
        Me.cmdMap.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdMap.Image = My.Resources.Resources.a_location
        Me.cmdMap.Location = New System.Drawing.Point(398, 240)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(111, 30)
        Me.cmdMap.TabIndex = 876
        Me.cmdMap.Text = "กำหนดพิกัด"
        Me.cmdMap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMap, "กำหนดพิกัดที่ตั้ง")
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'txtLONGITUDE
        '
        Me.txtLONGITUDE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLONGITUDE.Location = New System.Drawing.Point(308, 242)
        Me.txtLONGITUDE.MaxLength = 10
        Me.txtLONGITUDE.Name = "txtLONGITUDE"
        Me.txtLONGITUDE.Size = New System.Drawing.Size(84, 25)
        Me.txtLONGITUDE.TabIndex = 887
        '
        'txtLATITUDE
        '
        Me.txtLATITUDE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLATITUDE.Location = New System.Drawing.Point(153, 242)
        Me.txtLATITUDE.MaxLength = 10
        Me.txtLATITUDE.Name = "txtLATITUDE"
        Me.txtLATITUDE.Size = New System.Drawing.Size(88, 25)
        Me.txtLATITUDE.TabIndex = 886
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(825, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 17)
        Me.Label8.TabIndex = 890
        Me.Label8.Text = "E0"
        '
        'lblE0
        '
        Me.lblE0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblE0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblE0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblE0.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblE0.Location = New System.Drawing.Point(852, 9)
        Me.lblE0.Name = "lblE0"
        Me.lblE0.Size = New System.Drawing.Size(47, 24)
        Me.lblE0.TabIndex = 889
        Me.lblE0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(825, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 17)
        Me.Label11.TabIndex = 892
        Me.Label11.Text = "E1"
        '
        'lblE1
        '
        Me.lblE1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblE1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblE1.Location = New System.Drawing.Point(852, 38)
        Me.lblE1.Name = "lblE1"
        Me.lblE1.Size = New System.Drawing.Size(47, 24)
        Me.lblE1.TabIndex = 891
        Me.lblE1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUpdate.Location = New System.Drawing.Point(809, 186)
        Me.lblUpdate.Mask = "00/00/0000"
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(90, 23)
        Me.lblUpdate.TabIndex = 893
        Me.lblUpdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblUpdate.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.lblUpdate.ValidatingType = GetType(Date)
        Me.lblUpdate.Visible = False
        '
        'lblDateServ
        '
        Me.lblDateServ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDateServ.Location = New System.Drawing.Point(809, 158)
        Me.lblDateServ.Name = "lblDateServ"
        Me.lblDateServ.Size = New System.Drawing.Size(90, 23)
        Me.lblDateServ.TabIndex = 894
        Me.lblDateServ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblDateServ.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.lblDateServ.ValidatingType = GetType(Date)
        Me.lblDateServ.Visible = False
        '
        'chkAddeess1
        '
        Me.chkAddeess1.AutoSize = True
        Me.chkAddeess1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAddeess1.Location = New System.Drawing.Point(355, 135)
        Me.chkAddeess1.Name = "chkAddeess1"
        Me.chkAddeess1.Size = New System.Drawing.Size(95, 21)
        Me.chkAddeess1.TabIndex = 895
        Me.chkAddeess1.Text = "ที่อยู่ที่ติดต่อได้"
        Me.chkAddeess1.UseVisualStyleBackColor = True
        '
        'chkAddeess2
        '
        Me.chkAddeess2.AutoSize = True
        Me.chkAddeess2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAddeess2.Location = New System.Drawing.Point(456, 135)
        Me.chkAddeess2.Name = "chkAddeess2"
        Me.chkAddeess2.Size = New System.Drawing.Size(127, 21)
        Me.chkAddeess2.TabIndex = 896
        Me.chkAddeess2.Text = "ที่อยู่ตามทะเบียนบ้าน"
        Me.chkAddeess2.UseVisualStyleBackColor = True
        '
        'cboRace1
        '
        Me.cboRace1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboRace1.FormattingEnabled = True
        Me.cboRace1.Items.AddRange(New Object() {"1. แรงงาน", "2. นักท่องเที่ยว", "3. ข้ามมารักษา"})
        Me.cboRace1.Location = New System.Drawing.Point(418, 82)
        Me.cboRace1.Name = "cboRace1"
        Me.cboRace1.Size = New System.Drawing.Size(117, 25)
        Me.cboRace1.TabIndex = 900
        '
        'txtRace1
        '
        Me.txtRace1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRace1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtRace1.Location = New System.Drawing.Point(382, 82)
        Me.txtRace1.Mask = "0"
        Me.txtRace1.Name = "txtRace1"
        Me.txtRace1.Size = New System.Drawing.Size(30, 25)
        Me.txtRace1.TabIndex = 898
        Me.txtRace1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(284, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 899
        Me.Label10.Text = "ประเภทคนต่างด้าว"
        '
        'cboSchool
        '
        Me.cboSchool.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboSchool.FormattingEnabled = True
        Me.cboSchool.Location = New System.Drawing.Point(153, 415)
        Me.cboSchool.Name = "cboSchool"
        Me.cboSchool.Size = New System.Drawing.Size(306, 25)
        Me.cboSchool.TabIndex = 901
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(99, 418)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 17)
        Me.Label16.TabIndex = 902
        Me.Label16.Text = "โรงเรียน"
        '
        'cboClass
        '
        Me.cboClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboClass.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboClass.FormattingEnabled = True
        Me.cboClass.Location = New System.Drawing.Point(519, 415)
        Me.cboClass.Name = "cboClass"
        Me.cboClass.Size = New System.Drawing.Size(85, 25)
        Me.cboClass.TabIndex = 982
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(468, 418)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 17)
        Me.Label21.TabIndex = 983
        Me.Label21.Text = "ชั้นเรียน"
        '
        'lblSchool
        '
        Me.lblSchool.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSchool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSchool.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSchool.Location = New System.Drawing.Point(153, 440)
        Me.lblSchool.Name = "lblSchool"
        Me.lblSchool.Size = New System.Drawing.Size(306, 24)
        Me.lblSchool.TabIndex = 985
        Me.lblSchool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClass
        '
        Me.lblClass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblClass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClass.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblClass.Location = New System.Drawing.Point(519, 439)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(85, 24)
        Me.lblClass.TabIndex = 986
        Me.lblClass.Text = "0"
        Me.lblClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStudent
        '
        Me.chkStudent.AutoSize = True
        Me.chkStudent.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkStudent.Location = New System.Drawing.Point(81, 417)
        Me.chkStudent.Name = "chkStudent"
        Me.chkStudent.Size = New System.Drawing.Size(66, 21)
        Me.chkStudent.TabIndex = 984
        Me.chkStudent.Text = "นักเรียน"
        Me.chkStudent.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(790, 601)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 17)
        Me.Label22.TabIndex = 988
        Me.Label22.Text = "ส่งข้อมูลแบบ Online"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.GreenYellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(765, 598)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(19, 19)
        Me.Panel4.TabIndex = 987
        '
        'cmd506
        '
        Me.cmd506.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd506.Image = My.Resources.Resources.a_export
        Me.cmd506.Location = New System.Drawing.Point(793, 451)
        Me.cmd506.Name = "cmd506"
        Me.cmd506.Size = New System.Drawing.Size(106, 35)
        Me.cmd506.TabIndex = 897
        Me.cmd506.Text = "ส่ง 506 Online"
        Me.cmd506.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd506.UseVisualStyleBackColor = True
        '
        'cmdPrintDrug
        '
        Me.cmdPrintDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintDrug.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintDrug.Image = My.Resources.Resources.a_print
        Me.cmdPrintDrug.Location = New System.Drawing.Point(708, 451)
        Me.cmdPrintDrug.Name = "cmdPrintDrug"
        Me.cmdPrintDrug.Size = New System.Drawing.Size(79, 35)
        Me.cmdPrintDrug.TabIndex = 888
        Me.cmdPrintDrug.Text = "พิมพ์"
        Me.cmdPrintDrug.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintDrug.UseVisualStyleBackColor = True
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(623, 451)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(79, 35)
        Me.cmdSAVE.TabIndex = 856
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(571, 359)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 851
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'cmdDATE_DEATH
        '
        Me.cmdDATE_DEATH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_DEATH.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_DEATH.Location = New System.Drawing.Point(809, 248)
        Me.cmdDATE_DEATH.Name = "cmdDATE_DEATH"
        Me.cmdDATE_DEATH.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_DEATH.TabIndex = 846
        Me.cmdDATE_DEATH.UseVisualStyleBackColor = True
        Me.cmdDATE_DEATH.Visible = False
        '
        'cmdILLDATE
        '
        Me.cmdILLDATE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdILLDATE.Image = My.Resources.Resources.c_calenda
        Me.cmdILLDATE.Location = New System.Drawing.Point(809, 219)
        Me.cmdILLDATE.Name = "cmdILLDATE"
        Me.cmdILLDATE.Size = New System.Drawing.Size(30, 23)
        Me.cmdILLDATE.TabIndex = 807
        Me.cmdILLDATE.UseVisualStyleBackColor = True
        Me.cmdILLDATE.Visible = False
        '
        'frmSurveilance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 622)
        Me.Controls.Add(Me.cmdDrugAdd)
        Me.Controls.Add(Me.cmdDrugDel)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.lblClass)
        Me.Controls.Add(Me.lblSchool)
        Me.Controls.Add(Me.chkStudent)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cboClass)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cboSchool)
        Me.Controls.Add(Me.cboRace1)
        Me.Controls.Add(Me.txtRace1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmd506)
        Me.Controls.Add(Me.chkAddeess2)
        Me.Controls.Add(Me.chkAddeess1)
        Me.Controls.Add(Me.lblDateServ)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblE1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblE0)
        Me.Controls.Add(Me.cmdPrintDrug)
        Me.Controls.Add(Me.txtLONGITUDE)
        Me.Controls.Add(Me.txtLATITUDE)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblDATE_SAVE)
        Me.Controls.Add(Me.txtPTSTATUS)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cmdMap)
        Me.Controls.Add(Me.cboCHANGWAT)
        Me.Controls.Add(Me.txtCHANGWAT)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cboAMPHUR)
        Me.Controls.Add(Me.txtAMPUR)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cboTAMBON)
        Me.Controls.Add(Me.txtTAMBON)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtVILLAGE)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblSYNDROME_DESC)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblSYNDROME)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCODE506)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.txtCOMPLICATION)
        Me.Controls.Add(Me.cboCOMPLICATION)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.lblORGANISM)
        Me.Controls.Add(Me.cmdHospDeath)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.txtORGANISM)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.txtDATE_DEATH)
        Me.Controls.Add(Me.cmdDATE_DEATH)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtHOUSE)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.chkHome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.txtILLDATE)
        Me.Controls.Add(Me.cmdILLDATE)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblDIAGCODE_DESC)
        Me.Controls.Add(Me.Label82)
        Me.Controls.Add(Me.lblDIAGCODE)
        Me.Controls.Add(Me.chkDateToday)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSurveilance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลโรคที่เฝ้าระวังทางระบาดวิทยา"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
