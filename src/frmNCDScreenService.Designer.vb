Partial Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNCDScreenService))
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblSMOKE2 = New System.Windows.Forms.Label()
        Me.cboSmoke2 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblAlcohol2 = New System.Windows.Forms.Label()
        Me.cboAlcohol2 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblAlcohol = New System.Windows.Forms.Label()
        Me.cboAlcohol = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblSMOKE = New System.Windows.Forms.Label()
        Me.cboSMOKE = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblCVD_Self = New System.Windows.Forms.MaskedTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optCVD_Family2 = New System.Windows.Forms.RadioButton()
        Me.optCVD_Family1 = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optCVD_Self2 = New System.Windows.Forms.RadioButton()
        Me.optCVD_Self1 = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblHDL = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTC = New System.Windows.Forms.Label()
        Me.lblCVD_Family = New System.Windows.Forms.MaskedTextBox()
        Me.lblTG = New System.Windows.Forms.Label()
        Me.lblLDL = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboBSTEST = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBSTEST = New System.Windows.Forms.MaskedTextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBSLEVEL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDBP_2 = New System.Windows.Forms.TextBox()
        Me.txtSBP_2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDBP_1 = New System.Windows.Forms.TextBox()
        Me.txtSBP_1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtHTFAMILY = New System.Windows.Forms.MaskedTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optHTFAMILY9 = New System.Windows.Forms.RadioButton()
        Me.optHTFAMILY2 = New System.Windows.Forms.RadioButton()
        Me.optHTFAMILY1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDMFAMILY = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optDMFAMILY9 = New System.Windows.Forms.RadioButton()
        Me.optDMFAMILY2 = New System.Windows.Forms.RadioButton()
        Me.optDMFAMILY1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtALCOHOL = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optALCOHOL4 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL9 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL3 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL2 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSMOKE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSMOKE4 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE9 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE3 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblCVD = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(14, 498)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(103, 17)
        Me.Label42.TabIndex = 747
        Me.Label42.Text = "ประวัติการคัดกรองฯ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 518)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(886, 119)
        Me.ListView1.TabIndex = 746
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSMOKE2)
        Me.GroupBox1.Controls.Add(Me.cboSmoke2)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.cmdHealthStatus)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.lblAlcohol2)
        Me.GroupBox1.Controls.Add(Me.cboAlcohol2)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.lblAlcohol)
        Me.GroupBox1.Controls.Add(Me.cboAlcohol)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.lblSMOKE)
        Me.GroupBox1.Controls.Add(Me.cboSMOKE)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label94)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cboBSTEST)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtBSTEST)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtBSLEVEL)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDBP_2)
        Me.GroupBox1.Controls.Add(Me.txtSBP_2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDBP_1)
        Me.GroupBox1.Controls.Add(Me.txtSBP_1)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox1.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox1.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtHTFAMILY)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDMFAMILY)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtALCOHOL)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSMOKE)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(883, 496)
        Me.GroupBox1.TabIndex = 748
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการคัดกรองฯ"
        '
        'lblSMOKE2
        '
        Me.lblSMOKE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSMOKE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMOKE2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSMOKE2.Location = New System.Drawing.Point(215, 75)
        Me.lblSMOKE2.Name = "lblSMOKE2"
        Me.lblSMOKE2.Size = New System.Drawing.Size(72, 22)
        Me.lblSMOKE2.TabIndex = 913
        Me.lblSMOKE2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSmoke2
        '
        Me.cboSmoke2.DropDownWidth = 316
        Me.cboSmoke2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboSmoke2.FormattingEnabled = True
        Me.cboSmoke2.Location = New System.Drawing.Point(293, 74)
        Me.cboSmoke2.Name = "cboSmoke2"
        Me.cboSmoke2.Size = New System.Drawing.Size(502, 25)
        Me.cboSmoke2.TabIndex = 915
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(125, 78)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(83, 17)
        Me.Label33.TabIndex = 914
        Me.Label33.Text = "การให้คำแนะนำ"
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.Location = New System.Drawing.Point(693, 310)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(172, 35)
        Me.cmdHealthStatus.TabIndex = 754
        Me.cmdHealthStatus.Text = "ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_print
        Me.Button1.Location = New System.Drawing.Point(782, 348)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 35)
        Me.Button1.TabIndex = 881
        Me.Button1.Text = "พิมพ์"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(693, 348)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(83, 35)
        Me.cmdSave.TabIndex = 880
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblAlcohol2
        '
        Me.lblAlcohol2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAlcohol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAlcohol2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAlcohol2.Location = New System.Drawing.Point(215, 154)
        Me.lblAlcohol2.Name = "lblAlcohol2"
        Me.lblAlcohol2.Size = New System.Drawing.Size(72, 22)
        Me.lblAlcohol2.TabIndex = 910
        Me.lblAlcohol2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAlcohol2
        '
        Me.cboAlcohol2.DropDownWidth = 316
        Me.cboAlcohol2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboAlcohol2.FormattingEnabled = True
        Me.cboAlcohol2.Location = New System.Drawing.Point(293, 153)
        Me.cboAlcohol2.Name = "cboAlcohol2"
        Me.cboAlcohol2.Size = New System.Drawing.Size(502, 25)
        Me.cboAlcohol2.TabIndex = 912
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(125, 157)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 17)
        Me.Label29.TabIndex = 911
        Me.Label29.Text = "การให้คำแนะนำ"
        '
        'lblAlcohol
        '
        Me.lblAlcohol.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAlcohol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAlcohol.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAlcohol.Location = New System.Drawing.Point(215, 127)
        Me.lblAlcohol.Name = "lblAlcohol"
        Me.lblAlcohol.Size = New System.Drawing.Size(72, 22)
        Me.lblAlcohol.TabIndex = 907
        Me.lblAlcohol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAlcohol
        '
        Me.cboAlcohol.DropDownWidth = 316
        Me.cboAlcohol.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboAlcohol.FormattingEnabled = True
        Me.cboAlcohol.Location = New System.Drawing.Point(293, 126)
        Me.cboAlcohol.Name = "cboAlcohol"
        Me.cboAlcohol.Size = New System.Drawing.Size(502, 25)
        Me.cboAlcohol.TabIndex = 909
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(73, 130)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(135, 17)
        Me.Label22.TabIndex = 908
        Me.Label22.Text = "คัดกรองการดื่มแอลกอฮอล์"
        '
        'lblSMOKE
        '
        Me.lblSMOKE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSMOKE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMOKE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSMOKE.Location = New System.Drawing.Point(215, 49)
        Me.lblSMOKE.Name = "lblSMOKE"
        Me.lblSMOKE.Size = New System.Drawing.Size(72, 22)
        Me.lblSMOKE.TabIndex = 905
        Me.lblSMOKE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSMOKE
        '
        Me.cboSMOKE.DropDownWidth = 316
        Me.cboSMOKE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboSMOKE.FormattingEnabled = True
        Me.cboSMOKE.Location = New System.Drawing.Point(293, 48)
        Me.cboSMOKE.Name = "cboSMOKE"
        Me.cboSMOKE.Size = New System.Drawing.Size(502, 25)
        Me.cboSMOKE.TabIndex = 906
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(107, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 17)
        Me.Label20.TabIndex = 905
        Me.Label20.Text = "คัดกรองการสูบบุหรี่"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(715, 241)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 903
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel8)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.lblCVD_Self)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Panel7)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.lblHDL)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblTC)
        Me.GroupBox2.Controls.Add(Me.lblCVD_Family)
        Me.GroupBox2.Controls.Add(Me.lblTG)
        Me.GroupBox2.Controls.Add(Me.lblLDL)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(23, 381)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(842, 105)
        Me.GroupBox2.TabIndex = 902
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกเพิ่มเติมสำหรับผู้มีภาวะ Pre-DM, Pre-HT และอ้วน"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label36)
        Me.Panel8.Location = New System.Drawing.Point(740, 20)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(87, 72)
        Me.Panel8.TabIndex = 902
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(1, 2)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(81, 67)
        Me.Label36.TabIndex = 999
        Me.Label36.Text = "CVD Risk"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 73)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(165, 30)
        Me.Label12.TabIndex = 885
        Me.Label12.Text = "ผลการตรวจเลือดเกี่ยวกับไขมัน"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(698, 80)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 17)
        Me.Label30.TabIndex = 898
        Me.Label30.Text = "mg%"
        '
        'lblCVD_Self
        '
        Me.lblCVD_Self.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCVD_Self.HidePromptOnLeave = True
        Me.lblCVD_Self.Location = New System.Drawing.Point(388, 48)
        Me.lblCVD_Self.Mask = "0"
        Me.lblCVD_Self.Name = "lblCVD_Self"
        Me.lblCVD_Self.Size = New System.Drawing.Size(29, 25)
        Me.lblCVD_Self.TabIndex = 902
        Me.lblCVD_Self.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblCVD_Self.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(600, 80)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 17)
        Me.Label32.TabIndex = 897
        Me.Label32.Text = "HDL"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optCVD_Family2)
        Me.Panel5.Controls.Add(Me.optCVD_Family1)
        Me.Panel5.Location = New System.Drawing.Point(424, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(211, 22)
        Me.Panel5.TabIndex = 884
        '
        'optCVD_Family2
        '
        Me.optCVD_Family2.AutoSize = True
        Me.optCVD_Family2.Location = New System.Drawing.Point(118, 2)
        Me.optCVD_Family2.Name = "optCVD_Family2"
        Me.optCVD_Family2.Size = New System.Drawing.Size(69, 21)
        Me.optCVD_Family2.TabIndex = 710
        Me.optCVD_Family2.TabStop = True
        Me.optCVD_Family2.Text = "2 = ไม่มี"
        Me.optCVD_Family2.UseVisualStyleBackColor = True
        '
        'optCVD_Family1
        '
        Me.optCVD_Family1.AutoSize = True
        Me.optCVD_Family1.Location = New System.Drawing.Point(3, 2)
        Me.optCVD_Family1.Name = "optCVD_Family1"
        Me.optCVD_Family1.Size = New System.Drawing.Size(57, 21)
        Me.optCVD_Family1.TabIndex = 709
        Me.optCVD_Family1.TabStop = True
        Me.optCVD_Family1.Text = "1 = มี"
        Me.optCVD_Family1.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(460, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 17)
        Me.Label28.TabIndex = 894
        Me.Label28.Text = "LDL"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(560, 80)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(38, 17)
        Me.Label25.TabIndex = 895
        Me.Label25.Text = "mg%"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optCVD_Self2)
        Me.Panel7.Controls.Add(Me.optCVD_Self1)
        Me.Panel7.Location = New System.Drawing.Point(424, 48)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(211, 22)
        Me.Panel7.TabIndex = 904
        '
        'optCVD_Self2
        '
        Me.optCVD_Self2.AutoSize = True
        Me.optCVD_Self2.Location = New System.Drawing.Point(118, 2)
        Me.optCVD_Self2.Name = "optCVD_Self2"
        Me.optCVD_Self2.Size = New System.Drawing.Size(69, 21)
        Me.optCVD_Self2.TabIndex = 710
        Me.optCVD_Self2.TabStop = True
        Me.optCVD_Self2.Text = "2 = ไม่มี"
        Me.optCVD_Self2.UseVisualStyleBackColor = True
        '
        'optCVD_Self1
        '
        Me.optCVD_Self1.AutoSize = True
        Me.optCVD_Self1.Location = New System.Drawing.Point(3, 5)
        Me.optCVD_Self1.Name = "optCVD_Self1"
        Me.optCVD_Self1.Size = New System.Drawing.Size(57, 21)
        Me.optCVD_Self1.TabIndex = 709
        Me.optCVD_Self1.TabStop = True
        Me.optCVD_Self1.Text = "1 = มี"
        Me.optCVD_Self1.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(65, 41)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(317, 30)
        Me.Label35.TabIndex = 903
        Me.Label35.Text = "ประวัติโรคหัวใจขาดเลือด อัมพฤกษ์ อัมพาต ของตนเอง"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(177, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 17)
        Me.Label13.TabIndex = 887
        Me.Label13.Text = "TC"
        '
        'lblHDL
        '
        Me.lblHDL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHDL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHDL.Location = New System.Drawing.Point(634, 77)
        Me.lblHDL.Name = "lblHDL"
        Me.lblHDL.Size = New System.Drawing.Size(58, 22)
        Me.lblHDL.TabIndex = 899
        Me.lblHDL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(271, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 17)
        Me.Label14.TabIndex = 888
        Me.Label14.Text = "mg%"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(94, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(288, 30)
        Me.Label11.TabIndex = 883
        Me.Label11.Text = "ประวัติโรคหัวใจขาดเลือด อัมพฤกษ์ อัมพาต ในครอบครัว"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(318, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 17)
        Me.Label19.TabIndex = 890
        Me.Label19.Text = "TG"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(410, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 17)
        Me.Label15.TabIndex = 891
        Me.Label15.Text = "mg%"
        '
        'lblTC
        '
        Me.lblTC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTC.Location = New System.Drawing.Point(205, 77)
        Me.lblTC.Name = "lblTC"
        Me.lblTC.Size = New System.Drawing.Size(58, 22)
        Me.lblTC.TabIndex = 892
        Me.lblTC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCVD_Family
        '
        Me.lblCVD_Family.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCVD_Family.HidePromptOnLeave = True
        Me.lblCVD_Family.Location = New System.Drawing.Point(388, 21)
        Me.lblCVD_Family.Mask = "0"
        Me.lblCVD_Family.Name = "lblCVD_Family"
        Me.lblCVD_Family.Size = New System.Drawing.Size(29, 25)
        Me.lblCVD_Family.TabIndex = 882
        Me.lblCVD_Family.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblCVD_Family.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblTG
        '
        Me.lblTG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTG.Location = New System.Drawing.Point(346, 77)
        Me.lblTG.Name = "lblTG"
        Me.lblTG.Size = New System.Drawing.Size(58, 22)
        Me.lblTG.TabIndex = 893
        Me.lblTG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLDL
        '
        Me.lblLDL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLDL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLDL.Location = New System.Drawing.Point(493, 77)
        Me.lblLDL.Name = "lblLDL"
        Me.lblLDL.Size = New System.Drawing.Size(58, 22)
        Me.lblLDL.TabIndex = 896
        Me.lblLDL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(215, 353)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(134, 25)
        Me.txtPROVIDER.TabIndex = 14
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboBSTEST
        '
        Me.cboBSTEST.DropDownWidth = 316
        Me.cboBSTEST.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboBSTEST.FormattingEnabled = True
        Me.cboBSTEST.Location = New System.Drawing.Point(250, 325)
        Me.cboBSTEST.Name = "cboBSTEST"
        Me.cboBSTEST.Size = New System.Drawing.Size(384, 25)
        Me.cboBSTEST.TabIndex = 879
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(147, 356)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 17)
        Me.Label10.TabIndex = 877
        Me.Label10.Text = "ผู้ให้บริการ"
        '
        'txtBSTEST
        '
        Me.txtBSTEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBSTEST.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBSTEST.HidePromptOnLeave = True
        Me.txtBSTEST.Location = New System.Drawing.Point(215, 325)
        Me.txtBSTEST.Mask = "0"
        Me.txtBSTEST.Name = "txtBSTEST"
        Me.txtBSTEST.Size = New System.Drawing.Size(29, 25)
        Me.txtBSTEST.TabIndex = 13
        Me.txtBSTEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBSTEST.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(356, 353)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(278, 25)
        Me.cboPROVIDER.TabIndex = 875
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(73, 328)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(135, 17)
        Me.Label39.TabIndex = 873
        Me.Label39.Text = "วิธีการตรวจน้ำตาลในเลือด"
        '
        'txtBSLEVEL
        '
        Me.txtBSLEVEL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBSLEVEL.Location = New System.Drawing.Point(215, 294)
        Me.txtBSLEVEL.MaxLength = 5
        Me.txtBSLEVEL.Name = "txtBSLEVEL"
        Me.txtBSLEVEL.Size = New System.Drawing.Size(86, 25)
        Me.txtBSLEVEL.TabIndex = 12
        Me.txtBSLEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(307, 297)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 17)
        Me.Label8.TabIndex = 871
        Me.Label8.Text = "มก/ดล (mg%)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(107, 297)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 17)
        Me.Label9.TabIndex = 870
        Me.Label9.Text = "ระดับน้ำตาลในเลือด"
        '
        'txtDBP_2
        '
        Me.txtDBP_2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDBP_2.Location = New System.Drawing.Point(642, 266)
        Me.txtDBP_2.MaxLength = 3
        Me.txtDBP_2.Name = "txtDBP_2"
        Me.txtDBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_2.TabIndex = 11
        Me.txtDBP_2.Text = "0"
        Me.txtDBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_2
        '
        Me.txtSBP_2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSBP_2.Location = New System.Drawing.Point(594, 266)
        Me.txtSBP_2.MaxLength = 3
        Me.txtSBP_2.Name = "txtSBP_2"
        Me.txtSBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_2.TabIndex = 10
        Me.txtSBP_2.Text = "0"
        Me.txtSBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(632, 269)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 17)
        Me.Label5.TabIndex = 867
        Me.Label5.Text = "/"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(688, 269)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 866
        Me.Label6.Text = "mmHg"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(474, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 17)
        Me.Label7.TabIndex = 865
        Me.Label7.Text = "ความดันเลือดครั้งที่ 2"
        '
        'txtDBP_1
        '
        Me.txtDBP_1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDBP_1.Location = New System.Drawing.Point(261, 266)
        Me.txtDBP_1.MaxLength = 3
        Me.txtDBP_1.Name = "txtDBP_1"
        Me.txtDBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_1.TabIndex = 9
        Me.txtDBP_1.Text = "0"
        Me.txtDBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_1
        '
        Me.txtSBP_1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSBP_1.Location = New System.Drawing.Point(215, 266)
        Me.txtSBP_1.MaxLength = 3
        Me.txtSBP_1.Name = "txtSBP_1"
        Me.txtSBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_1.TabIndex = 8
        Me.txtSBP_1.Text = "0"
        Me.txtSBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(253, 269)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 862
        Me.Label18.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.Location = New System.Drawing.Point(307, 269)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 861
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label34.Location = New System.Drawing.Point(98, 269)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(110, 17)
        Me.Label34.TabIndex = 860
        Me.Label34.Text = "ความดันเลือดครั้งที่ 1"
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWAIST_CM.Location = New System.Drawing.Point(594, 238)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 7
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHEIGHT.Location = New System.Drawing.Point(392, 238)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 6
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWEIGHT.Location = New System.Drawing.Point(215, 238)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 5
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(647, 243)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 17)
        Me.Label16.TabIndex = 856
        Me.Label16.Text = "เซนติเมตร"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(529, 243)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 855
        Me.Label17.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label26.Location = New System.Drawing.Point(438, 243)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 17)
        Me.Label26.TabIndex = 854
        Me.Label26.Text = "เซนติเมตร"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(346, 243)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 853
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(261, 243)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 852
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.Location = New System.Drawing.Point(163, 243)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 851
        Me.Label24.Text = "น้ำหนัก"
        '
        'txtHTFAMILY
        '
        Me.txtHTFAMILY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHTFAMILY.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHTFAMILY.HidePromptOnLeave = True
        Me.txtHTFAMILY.Location = New System.Drawing.Point(215, 210)
        Me.txtHTFAMILY.Mask = "0"
        Me.txtHTFAMILY.Name = "txtHTFAMILY"
        Me.txtHTFAMILY.Size = New System.Drawing.Size(29, 25)
        Me.txtHTFAMILY.TabIndex = 4
        Me.txtHTFAMILY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHTFAMILY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optHTFAMILY9)
        Me.Panel4.Controls.Add(Me.optHTFAMILY2)
        Me.Panel4.Controls.Add(Me.optHTFAMILY1)
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(251, 210)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(521, 25)
        Me.Panel4.TabIndex = 850
        '
        'optHTFAMILY9
        '
        Me.optHTFAMILY9.AutoSize = True
        Me.optHTFAMILY9.Location = New System.Drawing.Point(196, 1)
        Me.optHTFAMILY9.Name = "optHTFAMILY9"
        Me.optHTFAMILY9.Size = New System.Drawing.Size(89, 21)
        Me.optHTFAMILY9.TabIndex = 714
        Me.optHTFAMILY9.TabStop = True
        Me.optHTFAMILY9.Text = "9 = ไม่ทราบ"
        Me.optHTFAMILY9.UseVisualStyleBackColor = True
        '
        'optHTFAMILY2
        '
        Me.optHTFAMILY2.AutoSize = True
        Me.optHTFAMILY2.Location = New System.Drawing.Point(92, 2)
        Me.optHTFAMILY2.Name = "optHTFAMILY2"
        Me.optHTFAMILY2.Size = New System.Drawing.Size(69, 21)
        Me.optHTFAMILY2.TabIndex = 710
        Me.optHTFAMILY2.TabStop = True
        Me.optHTFAMILY2.Text = "2 = ไม่มี"
        Me.optHTFAMILY2.UseVisualStyleBackColor = True
        '
        'optHTFAMILY1
        '
        Me.optHTFAMILY1.AutoSize = True
        Me.optHTFAMILY1.Location = New System.Drawing.Point(3, 2)
        Me.optHTFAMILY1.Name = "optHTFAMILY1"
        Me.optHTFAMILY1.Size = New System.Drawing.Size(57, 21)
        Me.optHTFAMILY1.TabIndex = 709
        Me.optHTFAMILY1.TabStop = True
        Me.optHTFAMILY1.Text = "1 = มี"
        Me.optHTFAMILY1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(188, 17)
        Me.Label4.TabIndex = 849
        Me.Label4.Text = "ประวัติความดันเลือดสูงในญาติสายตรง"
        '
        'txtDMFAMILY
        '
        Me.txtDMFAMILY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDMFAMILY.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDMFAMILY.HidePromptOnLeave = True
        Me.txtDMFAMILY.Location = New System.Drawing.Point(215, 182)
        Me.txtDMFAMILY.Mask = "0"
        Me.txtDMFAMILY.Name = "txtDMFAMILY"
        Me.txtDMFAMILY.Size = New System.Drawing.Size(29, 25)
        Me.txtDMFAMILY.TabIndex = 3
        Me.txtDMFAMILY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDMFAMILY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optDMFAMILY9)
        Me.Panel3.Controls.Add(Me.optDMFAMILY2)
        Me.Panel3.Controls.Add(Me.optDMFAMILY1)
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(251, 182)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(521, 25)
        Me.Panel3.TabIndex = 847
        '
        'optDMFAMILY9
        '
        Me.optDMFAMILY9.AutoSize = True
        Me.optDMFAMILY9.Location = New System.Drawing.Point(196, 1)
        Me.optDMFAMILY9.Name = "optDMFAMILY9"
        Me.optDMFAMILY9.Size = New System.Drawing.Size(89, 21)
        Me.optDMFAMILY9.TabIndex = 714
        Me.optDMFAMILY9.TabStop = True
        Me.optDMFAMILY9.Text = "9 = ไม่ทราบ"
        Me.optDMFAMILY9.UseVisualStyleBackColor = True
        '
        'optDMFAMILY2
        '
        Me.optDMFAMILY2.AutoSize = True
        Me.optDMFAMILY2.Location = New System.Drawing.Point(92, 2)
        Me.optDMFAMILY2.Name = "optDMFAMILY2"
        Me.optDMFAMILY2.Size = New System.Drawing.Size(69, 21)
        Me.optDMFAMILY2.TabIndex = 710
        Me.optDMFAMILY2.TabStop = True
        Me.optDMFAMILY2.Text = "2 = ไม่มี"
        Me.optDMFAMILY2.UseVisualStyleBackColor = True
        '
        'optDMFAMILY1
        '
        Me.optDMFAMILY1.AutoSize = True
        Me.optDMFAMILY1.Location = New System.Drawing.Point(3, 2)
        Me.optDMFAMILY1.Name = "optDMFAMILY1"
        Me.optDMFAMILY1.Size = New System.Drawing.Size(57, 21)
        Me.optDMFAMILY1.TabIndex = 709
        Me.optDMFAMILY1.TabStop = True
        Me.optDMFAMILY1.Text = "1 = มี"
        Me.optDMFAMILY1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(53, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 17)
        Me.Label3.TabIndex = 846
        Me.Label3.Text = "ประวัติเบาหวานในญาติสายตรง"
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALCOHOL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtALCOHOL.HidePromptOnLeave = True
        Me.txtALCOHOL.Location = New System.Drawing.Point(215, 100)
        Me.txtALCOHOL.Mask = "0"
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(29, 25)
        Me.txtALCOHOL.TabIndex = 2
        Me.txtALCOHOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALCOHOL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optALCOHOL4)
        Me.Panel2.Controls.Add(Me.optALCOHOL9)
        Me.Panel2.Controls.Add(Me.optALCOHOL3)
        Me.Panel2.Controls.Add(Me.optALCOHOL2)
        Me.Panel2.Controls.Add(Me.optALCOHOL1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(252, 100)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(625, 25)
        Me.Panel2.TabIndex = 844
        '
        'optALCOHOL4
        '
        Me.optALCOHOL4.AutoSize = True
        Me.optALCOHOL4.Location = New System.Drawing.Point(319, 1)
        Me.optALCOHOL4.Name = "optALCOHOL4"
        Me.optALCOHOL4.Size = New System.Drawing.Size(94, 21)
        Me.optALCOHOL4.TabIndex = 716
        Me.optALCOHOL4.TabStop = True
        Me.optALCOHOL4.Text = "4 = ดื่มประจำ"
        Me.optALCOHOL4.UseVisualStyleBackColor = True
        '
        'optALCOHOL9
        '
        Me.optALCOHOL9.AutoSize = True
        Me.optALCOHOL9.Location = New System.Drawing.Point(426, 1)
        Me.optALCOHOL9.Name = "optALCOHOL9"
        Me.optALCOHOL9.Size = New System.Drawing.Size(89, 21)
        Me.optALCOHOL9.TabIndex = 714
        Me.optALCOHOL9.TabStop = True
        Me.optALCOHOL9.Text = "9 = ไม่ทราบ"
        Me.optALCOHOL9.UseVisualStyleBackColor = True
        '
        'optALCOHOL3
        '
        Me.optALCOHOL3.AutoSize = True
        Me.optALCOHOL3.Location = New System.Drawing.Point(196, 2)
        Me.optALCOHOL3.Name = "optALCOHOL3"
        Me.optALCOHOL3.Size = New System.Drawing.Size(111, 21)
        Me.optALCOHOL3.TabIndex = 713
        Me.optALCOHOL3.TabStop = True
        Me.optALCOHOL3.Text = "3 = เป็นครั้งคราว"
        Me.optALCOHOL3.UseVisualStyleBackColor = True
        '
        'optALCOHOL2
        '
        Me.optALCOHOL2.AutoSize = True
        Me.optALCOHOL2.Location = New System.Drawing.Point(92, 2)
        Me.optALCOHOL2.Name = "optALCOHOL2"
        Me.optALCOHOL2.Size = New System.Drawing.Size(96, 21)
        Me.optALCOHOL2.TabIndex = 710
        Me.optALCOHOL2.TabStop = True
        Me.optALCOHOL2.Text = "2 = นานๆครั้ง"
        Me.optALCOHOL2.UseVisualStyleBackColor = True
        '
        'optALCOHOL1
        '
        Me.optALCOHOL1.AutoSize = True
        Me.optALCOHOL1.Location = New System.Drawing.Point(3, 2)
        Me.optALCOHOL1.Name = "optALCOHOL1"
        Me.optALCOHOL1.Size = New System.Drawing.Size(76, 21)
        Me.optALCOHOL1.TabIndex = 709
        Me.optALCOHOL1.TabStop = True
        Me.optALCOHOL1.Text = "1 = ไม่ดื่ม"
        Me.optALCOHOL1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(82, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 17)
        Me.Label1.TabIndex = 843
        Me.Label1.Text = "ประวัติการดื่มแอลกอฮอล์"
        '
        'txtSMOKE
        '
        Me.txtSMOKE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSMOKE.HidePromptOnLeave = True
        Me.txtSMOKE.Location = New System.Drawing.Point(215, 21)
        Me.txtSMOKE.Mask = "0"
        Me.txtSMOKE.Name = "txtSMOKE"
        Me.txtSMOKE.Size = New System.Drawing.Size(29, 25)
        Me.txtSMOKE.TabIndex = 1
        Me.txtSMOKE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optSMOKE4)
        Me.Panel1.Controls.Add(Me.optSMOKE9)
        Me.Panel1.Controls.Add(Me.optSMOKE3)
        Me.Panel1.Controls.Add(Me.optSMOKE2)
        Me.Panel1.Controls.Add(Me.optSMOKE1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(252, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(625, 25)
        Me.Panel1.TabIndex = 841
        '
        'optSMOKE4
        '
        Me.optSMOKE4.AutoSize = True
        Me.optSMOKE4.Location = New System.Drawing.Point(319, 2)
        Me.optSMOKE4.Name = "optSMOKE4"
        Me.optSMOKE4.Size = New System.Drawing.Size(94, 21)
        Me.optSMOKE4.TabIndex = 715
        Me.optSMOKE4.TabStop = True
        Me.optSMOKE4.Text = "4 = สูบประจำ"
        Me.optSMOKE4.UseVisualStyleBackColor = True
        '
        'optSMOKE9
        '
        Me.optSMOKE9.AutoSize = True
        Me.optSMOKE9.Location = New System.Drawing.Point(426, 2)
        Me.optSMOKE9.Name = "optSMOKE9"
        Me.optSMOKE9.Size = New System.Drawing.Size(89, 21)
        Me.optSMOKE9.TabIndex = 714
        Me.optSMOKE9.TabStop = True
        Me.optSMOKE9.Text = "9 = ไม่ทราบ"
        Me.optSMOKE9.UseVisualStyleBackColor = True
        '
        'optSMOKE3
        '
        Me.optSMOKE3.AutoSize = True
        Me.optSMOKE3.Location = New System.Drawing.Point(196, 2)
        Me.optSMOKE3.Name = "optSMOKE3"
        Me.optSMOKE3.Size = New System.Drawing.Size(111, 21)
        Me.optSMOKE3.TabIndex = 713
        Me.optSMOKE3.TabStop = True
        Me.optSMOKE3.Text = "3 = เป็นครั้งคราว"
        Me.optSMOKE3.UseVisualStyleBackColor = True
        '
        'optSMOKE2
        '
        Me.optSMOKE2.AutoSize = True
        Me.optSMOKE2.Location = New System.Drawing.Point(92, 2)
        Me.optSMOKE2.Name = "optSMOKE2"
        Me.optSMOKE2.Size = New System.Drawing.Size(96, 21)
        Me.optSMOKE2.TabIndex = 710
        Me.optSMOKE2.TabStop = True
        Me.optSMOKE2.Text = "2 = นานๆครั้ง"
        Me.optSMOKE2.UseVisualStyleBackColor = True
        '
        'optSMOKE1
        '
        Me.optSMOKE1.AutoSize = True
        Me.optSMOKE1.Location = New System.Drawing.Point(3, 2)
        Me.optSMOKE1.Name = "optSMOKE1"
        Me.optSMOKE1.Size = New System.Drawing.Size(76, 21)
        Me.optSMOKE1.TabIndex = 709
        Me.optSMOKE1.TabStop = True
        Me.optSMOKE1.Text = "1 = ไม่สูบ"
        Me.optSMOKE1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 15)
        Me.Label2.TabIndex = 840
        Me.Label2.Text = "ประวัติการสูบบุหรี่"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblCVD)
        Me.Panel6.Location = New System.Drawing.Point(597, 12)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(172, 50)
        Me.Panel6.TabIndex = 900
        '
        'lblCVD
        '
        Me.lblCVD.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCVD.Location = New System.Drawing.Point(1, 13)
        Me.lblCVD.Name = "lblCVD"
        Me.lblCVD.Size = New System.Drawing.Size(142, 31)
        Me.lblCVD.TabIndex = 999
        Me.lblCVD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'frmNCDScreenService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(915, 649)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel6)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNCDScreenService"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลคัดกรองความเสี่ยง"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
