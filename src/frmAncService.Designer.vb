Partial Class frmAncService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAncService))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelError = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtHCT_RESULT2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_HCT2 = New System.Windows.Forms.MaskedTextBox()
        Me.cmdHCT2 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.cmdLABORSAVE = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTHALASSEMIA9 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA4 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA2 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA1 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA3 = New System.Windows.Forms.RadioButton()
        Me.txtTHALASSEMIA = New System.Windows.Forms.MaskedTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHCT_RESULT = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_HCT = New System.Windows.Forms.MaskedTextBox()
        Me.cmdHCT = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optHIV_RESULT9 = New System.Windows.Forms.RadioButton()
        Me.optHIV_RESULT4 = New System.Windows.Forms.RadioButton()
        Me.optHIV_RESULT2 = New System.Windows.Forms.RadioButton()
        Me.optHIV_RESULT1 = New System.Windows.Forms.RadioButton()
        Me.optHIV_RESULT3 = New System.Windows.Forms.RadioButton()
        Me.txtHIV_RESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optHB_RESULT9 = New System.Windows.Forms.RadioButton()
        Me.optHB_RESULT4 = New System.Windows.Forms.RadioButton()
        Me.optHB_RESULT2 = New System.Windows.Forms.RadioButton()
        Me.optHB_RESULT1 = New System.Windows.Forms.RadioButton()
        Me.optHB_RESULT3 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHB_RESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optVDRL_RESULT9 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT4 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT2 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT1 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT3 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVDRL_RESULT = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEDC = New System.Windows.Forms.MaskedTextBox()
        Me.cmdEDC = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtLMP = New System.Windows.Forms.MaskedTextBox()
        Me.cmdLMP = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtGRAVIDA = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.txtAPDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optANCRESULT9 = New System.Windows.Forms.RadioButton()
        Me.optANCRESULT2 = New System.Windows.Forms.RadioButton()
        Me.optANCRESULT1 = New System.Windows.Forms.RadioButton()
        Me.txtANCRESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtGA = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDateServ = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.PanelError.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PanelError)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtHCT_RESULT2)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox1.Controls.Add(Me.txtDATE_HCT2)
        Me.GroupBox1.Controls.Add(Me.cmdHCT2)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmdOnline)
        Me.GroupBox1.Controls.Add(Me.cmdLABORSAVE)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.txtTHALASSEMIA)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtHCT_RESULT)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_HCT)
        Me.GroupBox1.Controls.Add(Me.cmdHCT)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.txtHIV_RESULT)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtHB_RESULT)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtVDRL_RESULT)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtEDC)
        Me.GroupBox1.Controls.Add(Me.cmdEDC)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.txtLMP)
        Me.GroupBox1.Controls.Add(Me.cmdLMP)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtGRAVIDA)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(887, 276)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูลเกี่ยวกับการตั้งครรภ์"
        '
        'PanelError
        '
        Me.PanelError.Controls.Add(Me.Label15)
        Me.PanelError.Controls.Add(Me.Panel7)
        Me.PanelError.Location = New System.Drawing.Point(650, 54)
        Me.PanelError.Name = "PanelError"
        Me.PanelError.Size = New System.Drawing.Size(225, 24)
        Me.PanelError.TabIndex = 994
        Me.PanelError.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(27, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(182, 17)
        Me.Label15.TabIndex = 791
        Me.Label15.Text = "บันทึกข้อมูลไม่ถูกต้องหรือไม่ครบถ้วน"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.LightPink
        Me.Panel7.Location = New System.Drawing.Point(6, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(15, 14)
        Me.Panel7.TabIndex = 791
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(572, 245)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(19, 17)
        Me.Label16.TabIndex = 990
        Me.Label16.Text = "%"
        '
        'txtHCT_RESULT2
        '
        Me.txtHCT_RESULT2.Location = New System.Drawing.Point(514, 243)
        Me.txtHCT_RESULT2.MaxLength = 2
        Me.txtHCT_RESULT2.Name = "txtHCT_RESULT2"
        Me.txtHCT_RESULT2.Size = New System.Drawing.Size(50, 25)
        Me.txtHCT_RESULT2.TabIndex = 989
        Me.txtHCT_RESULT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(375, 246)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 17)
        Me.Label17.TabIndex = 988
        Me.Label17.Text = "ผลการตรวจ HCT ครั้งที่ 2"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(340, 243)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker5.TabIndex = 987
        '
        'txtDATE_HCT2
        '
        Me.txtDATE_HCT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_HCT2.Location = New System.Drawing.Point(244, 242)
        Me.txtDATE_HCT2.Mask = "00/00/0000"
        Me.txtDATE_HCT2.Name = "txtDATE_HCT2"
        Me.txtDATE_HCT2.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_HCT2.TabIndex = 985
        Me.txtDATE_HCT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_HCT2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_HCT2.ValidatingType = GetType(Date)
        '
        'cmdHCT2
        '
        Me.cmdHCT2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHCT2.Image = My.Resources.Resources.c_calenda
        Me.cmdHCT2.Location = New System.Drawing.Point(598, 243)
        Me.cmdHCT2.Name = "cmdHCT2"
        Me.cmdHCT2.Size = New System.Drawing.Size(30, 23)
        Me.cmdHCT2.TabIndex = 986
        Me.cmdHCT2.UseVisualStyleBackColor = True
        Me.cmdHCT2.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(113, 246)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(125, 17)
        Me.Label18.TabIndex = 984
        Me.Label18.Text = "วันที่ตรวจ HCT ครั้งที่ 2"
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.Location = New System.Drawing.Point(650, 16)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(225, 32)
        Me.cmdOnline.TabIndex = 983
        Me.cmdOnline.Text = "ข้อมูลการตั้งครรภ์ในหน่วยบริการอื่น"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORSAVE.Image = My.Resources.Resources.a_save
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(752, 230)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(123, 35)
        Me.cmdLABORSAVE.TabIndex = 813
        Me.cmdLABORSAVE.Text = "บันทึก"
        Me.cmdLABORSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLABORSAVE.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA9)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA4)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA2)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA1)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA3)
        Me.Panel4.Location = New System.Drawing.Point(295, 186)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(484, 22)
        Me.Panel4.TabIndex = 789
        '
        'optTHALASSEMIA9
        '
        Me.optTHALASSEMIA9.AutoSize = True
        Me.optTHALASSEMIA9.Location = New System.Drawing.Point(386, 2)
        Me.optTHALASSEMIA9.Name = "optTHALASSEMIA9"
        Me.optTHALASSEMIA9.Size = New System.Drawing.Size(89, 21)
        Me.optTHALASSEMIA9.TabIndex = 713
        Me.optTHALASSEMIA9.TabStop = True
        Me.optTHALASSEMIA9.Text = "9 = ไม่ทราบ"
        Me.optTHALASSEMIA9.UseVisualStyleBackColor = True
        '
        'optTHALASSEMIA4
        '
        Me.optTHALASSEMIA4.AutoSize = True
        Me.optTHALASSEMIA4.Location = New System.Drawing.Point(280, 3)
        Me.optTHALASSEMIA4.Name = "optTHALASSEMIA4"
        Me.optTHALASSEMIA4.Size = New System.Drawing.Size(104, 21)
        Me.optTHALASSEMIA4.TabIndex = 712
        Me.optTHALASSEMIA4.TabStop = True
        Me.optTHALASSEMIA4.Text = "4 = รอผลตรวจ"
        Me.optTHALASSEMIA4.UseVisualStyleBackColor = True
        '
        'optTHALASSEMIA2
        '
        Me.optTHALASSEMIA2.AutoSize = True
        Me.optTHALASSEMIA2.Location = New System.Drawing.Point(87, 2)
        Me.optTHALASSEMIA2.Name = "optTHALASSEMIA2"
        Me.optTHALASSEMIA2.Size = New System.Drawing.Size(86, 21)
        Me.optTHALASSEMIA2.TabIndex = 710
        Me.optTHALASSEMIA2.TabStop = True
        Me.optTHALASSEMIA2.Text = "2 = ผิดปกติ"
        Me.optTHALASSEMIA2.UseVisualStyleBackColor = True
        '
        'optTHALASSEMIA1
        '
        Me.optTHALASSEMIA1.AutoSize = True
        Me.optTHALASSEMIA1.Location = New System.Drawing.Point(3, 2)
        Me.optTHALASSEMIA1.Name = "optTHALASSEMIA1"
        Me.optTHALASSEMIA1.Size = New System.Drawing.Size(71, 21)
        Me.optTHALASSEMIA1.TabIndex = 709
        Me.optTHALASSEMIA1.TabStop = True
        Me.optTHALASSEMIA1.Text = "1 = ปกติ"
        Me.optTHALASSEMIA1.UseVisualStyleBackColor = True
        '
        'optTHALASSEMIA3
        '
        Me.optTHALASSEMIA3.AutoSize = True
        Me.optTHALASSEMIA3.Location = New System.Drawing.Point(187, 2)
        Me.optTHALASSEMIA3.Name = "optTHALASSEMIA3"
        Me.optTHALASSEMIA3.Size = New System.Drawing.Size(88, 21)
        Me.optTHALASSEMIA3.TabIndex = 711
        Me.optTHALASSEMIA3.TabStop = True
        Me.optTHALASSEMIA3.Text = "3 = ไม่ตรวจ"
        Me.optTHALASSEMIA3.UseVisualStyleBackColor = True
        '
        'txtTHALASSEMIA
        '
        Me.txtTHALASSEMIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTHALASSEMIA.HidePromptOnLeave = True
        Me.txtTHALASSEMIA.Location = New System.Drawing.Point(244, 186)
        Me.txtTHALASSEMIA.Mask = "0"
        Me.txtTHALASSEMIA.Name = "txtTHALASSEMIA"
        Me.txtTHALASSEMIA.Size = New System.Drawing.Size(46, 25)
        Me.txtTHALASSEMIA.TabIndex = 787
        Me.txtTHALASSEMIA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHALASSEMIA.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(84, 191)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(154, 17)
        Me.Label10.TabIndex = 788
        Me.Label10.Text = "ผลการตรวจ THALASSEMIA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(570, 218)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 17)
        Me.Label8.TabIndex = 786
        Me.Label8.Text = "%"
        '
        'txtHCT_RESULT
        '
        Me.txtHCT_RESULT.Location = New System.Drawing.Point(514, 215)
        Me.txtHCT_RESULT.MaxLength = 2
        Me.txtHCT_RESULT.Name = "txtHCT_RESULT"
        Me.txtHCT_RESULT.Size = New System.Drawing.Size(50, 25)
        Me.txtHCT_RESULT.TabIndex = 785
        Me.txtHCT_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(375, 218)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 17)
        Me.Label7.TabIndex = 784
        Me.Label7.Text = "ผลการตรวจ HCT ครั้งที่ 1"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(340, 215)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker3.TabIndex = 783
        '
        'txtDATE_HCT
        '
        Me.txtDATE_HCT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_HCT.Location = New System.Drawing.Point(244, 214)
        Me.txtDATE_HCT.Mask = "00/00/0000"
        Me.txtDATE_HCT.Name = "txtDATE_HCT"
        Me.txtDATE_HCT.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_HCT.TabIndex = 781
        Me.txtDATE_HCT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_HCT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_HCT.ValidatingType = GetType(Date)
        '
        'cmdHCT
        '
        Me.cmdHCT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHCT.Image = My.Resources.Resources.c_calenda
        Me.cmdHCT.Location = New System.Drawing.Point(603, 214)
        Me.cmdHCT.Name = "cmdHCT"
        Me.cmdHCT.Size = New System.Drawing.Size(30, 23)
        Me.cmdHCT.TabIndex = 782
        Me.cmdHCT.UseVisualStyleBackColor = True
        Me.cmdHCT.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(113, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 17)
        Me.Label6.TabIndex = 780
        Me.Label6.Text = "วันที่ตรวจ HCT ครั้งที่ 1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optHIV_RESULT9)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT4)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT2)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT1)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT3)
        Me.Panel3.Location = New System.Drawing.Point(295, 157)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(544, 22)
        Me.Panel3.TabIndex = 779
        '
        'optHIV_RESULT9
        '
        Me.optHIV_RESULT9.AutoSize = True
        Me.optHIV_RESULT9.Location = New System.Drawing.Point(386, 2)
        Me.optHIV_RESULT9.Name = "optHIV_RESULT9"
        Me.optHIV_RESULT9.Size = New System.Drawing.Size(89, 21)
        Me.optHIV_RESULT9.TabIndex = 713
        Me.optHIV_RESULT9.TabStop = True
        Me.optHIV_RESULT9.Text = "9 = ไม่ทราบ"
        Me.optHIV_RESULT9.UseVisualStyleBackColor = True
        '
        'optHIV_RESULT4
        '
        Me.optHIV_RESULT4.AutoSize = True
        Me.optHIV_RESULT4.Location = New System.Drawing.Point(280, 3)
        Me.optHIV_RESULT4.Name = "optHIV_RESULT4"
        Me.optHIV_RESULT4.Size = New System.Drawing.Size(104, 21)
        Me.optHIV_RESULT4.TabIndex = 712
        Me.optHIV_RESULT4.TabStop = True
        Me.optHIV_RESULT4.Text = "4 = รอผลตรวจ"
        Me.optHIV_RESULT4.UseVisualStyleBackColor = True
        '
        'optHIV_RESULT2
        '
        Me.optHIV_RESULT2.AutoSize = True
        Me.optHIV_RESULT2.Location = New System.Drawing.Point(87, 2)
        Me.optHIV_RESULT2.Name = "optHIV_RESULT2"
        Me.optHIV_RESULT2.Size = New System.Drawing.Size(86, 21)
        Me.optHIV_RESULT2.TabIndex = 710
        Me.optHIV_RESULT2.TabStop = True
        Me.optHIV_RESULT2.Text = "2 = ผิดปกติ"
        Me.optHIV_RESULT2.UseVisualStyleBackColor = True
        '
        'optHIV_RESULT1
        '
        Me.optHIV_RESULT1.AutoSize = True
        Me.optHIV_RESULT1.Location = New System.Drawing.Point(3, 2)
        Me.optHIV_RESULT1.Name = "optHIV_RESULT1"
        Me.optHIV_RESULT1.Size = New System.Drawing.Size(71, 21)
        Me.optHIV_RESULT1.TabIndex = 709
        Me.optHIV_RESULT1.TabStop = True
        Me.optHIV_RESULT1.Text = "1 = ปกติ"
        Me.optHIV_RESULT1.UseVisualStyleBackColor = True
        '
        'optHIV_RESULT3
        '
        Me.optHIV_RESULT3.AutoSize = True
        Me.optHIV_RESULT3.Location = New System.Drawing.Point(187, 2)
        Me.optHIV_RESULT3.Name = "optHIV_RESULT3"
        Me.optHIV_RESULT3.Size = New System.Drawing.Size(88, 21)
        Me.optHIV_RESULT3.TabIndex = 711
        Me.optHIV_RESULT3.TabStop = True
        Me.optHIV_RESULT3.Text = "3 = ไม่ตรวจ"
        Me.optHIV_RESULT3.UseVisualStyleBackColor = True
        '
        'txtHIV_RESULT
        '
        Me.txtHIV_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHIV_RESULT.HidePromptOnLeave = True
        Me.txtHIV_RESULT.Location = New System.Drawing.Point(244, 157)
        Me.txtHIV_RESULT.Mask = "0"
        Me.txtHIV_RESULT.Name = "txtHIV_RESULT"
        Me.txtHIV_RESULT.Size = New System.Drawing.Size(46, 25)
        Me.txtHIV_RESULT.TabIndex = 777
        Me.txtHIV_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHIV_RESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optHB_RESULT9)
        Me.Panel2.Controls.Add(Me.optHB_RESULT4)
        Me.Panel2.Controls.Add(Me.optHB_RESULT2)
        Me.Panel2.Controls.Add(Me.optHB_RESULT1)
        Me.Panel2.Controls.Add(Me.optHB_RESULT3)
        Me.Panel2.Location = New System.Drawing.Point(295, 129)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(544, 22)
        Me.Panel2.TabIndex = 776
        '
        'optHB_RESULT9
        '
        Me.optHB_RESULT9.AutoSize = True
        Me.optHB_RESULT9.Location = New System.Drawing.Point(386, 2)
        Me.optHB_RESULT9.Name = "optHB_RESULT9"
        Me.optHB_RESULT9.Size = New System.Drawing.Size(89, 21)
        Me.optHB_RESULT9.TabIndex = 713
        Me.optHB_RESULT9.TabStop = True
        Me.optHB_RESULT9.Text = "9 = ไม่ทราบ"
        Me.optHB_RESULT9.UseVisualStyleBackColor = True
        '
        'optHB_RESULT4
        '
        Me.optHB_RESULT4.AutoSize = True
        Me.optHB_RESULT4.Location = New System.Drawing.Point(280, 3)
        Me.optHB_RESULT4.Name = "optHB_RESULT4"
        Me.optHB_RESULT4.Size = New System.Drawing.Size(104, 21)
        Me.optHB_RESULT4.TabIndex = 712
        Me.optHB_RESULT4.TabStop = True
        Me.optHB_RESULT4.Text = "4 = รอผลตรวจ"
        Me.optHB_RESULT4.UseVisualStyleBackColor = True
        '
        'optHB_RESULT2
        '
        Me.optHB_RESULT2.AutoSize = True
        Me.optHB_RESULT2.Location = New System.Drawing.Point(87, 2)
        Me.optHB_RESULT2.Name = "optHB_RESULT2"
        Me.optHB_RESULT2.Size = New System.Drawing.Size(86, 21)
        Me.optHB_RESULT2.TabIndex = 710
        Me.optHB_RESULT2.TabStop = True
        Me.optHB_RESULT2.Text = "2 = ผิดปกติ"
        Me.optHB_RESULT2.UseVisualStyleBackColor = True
        '
        'optHB_RESULT1
        '
        Me.optHB_RESULT1.AutoSize = True
        Me.optHB_RESULT1.Location = New System.Drawing.Point(3, 2)
        Me.optHB_RESULT1.Name = "optHB_RESULT1"
        Me.optHB_RESULT1.Size = New System.Drawing.Size(71, 21)
        Me.optHB_RESULT1.TabIndex = 709
        Me.optHB_RESULT1.TabStop = True
        Me.optHB_RESULT1.Text = "1 = ปกติ"
        Me.optHB_RESULT1.UseVisualStyleBackColor = True
        '
        'optHB_RESULT3
        '
        Me.optHB_RESULT3.AutoSize = True
        Me.optHB_RESULT3.Location = New System.Drawing.Point(187, 2)
        Me.optHB_RESULT3.Name = "optHB_RESULT3"
        Me.optHB_RESULT3.Size = New System.Drawing.Size(88, 21)
        Me.optHB_RESULT3.TabIndex = 711
        Me.optHB_RESULT3.TabStop = True
        Me.optHB_RESULT3.Text = "3 = ไม่ตรวจ"
        Me.optHB_RESULT3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(146, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 17)
        Me.Label4.TabIndex = 778
        Me.Label4.Text = "ผลการตรวจ HIV"
        '
        'txtHB_RESULT
        '
        Me.txtHB_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHB_RESULT.HidePromptOnLeave = True
        Me.txtHB_RESULT.Location = New System.Drawing.Point(244, 129)
        Me.txtHB_RESULT.Mask = "0"
        Me.txtHB_RESULT.Name = "txtHB_RESULT"
        Me.txtHB_RESULT.Size = New System.Drawing.Size(46, 25)
        Me.txtHB_RESULT.TabIndex = 774
        Me.txtHB_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHB_RESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optVDRL_RESULT9)
        Me.Panel1.Controls.Add(Me.optVDRL_RESULT4)
        Me.Panel1.Controls.Add(Me.optVDRL_RESULT2)
        Me.Panel1.Controls.Add(Me.optVDRL_RESULT1)
        Me.Panel1.Controls.Add(Me.optVDRL_RESULT3)
        Me.Panel1.Location = New System.Drawing.Point(295, 101)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(544, 22)
        Me.Panel1.TabIndex = 773
        '
        'optVDRL_RESULT9
        '
        Me.optVDRL_RESULT9.AutoSize = True
        Me.optVDRL_RESULT9.Location = New System.Drawing.Point(386, 2)
        Me.optVDRL_RESULT9.Name = "optVDRL_RESULT9"
        Me.optVDRL_RESULT9.Size = New System.Drawing.Size(89, 21)
        Me.optVDRL_RESULT9.TabIndex = 713
        Me.optVDRL_RESULT9.TabStop = True
        Me.optVDRL_RESULT9.Text = "9 = ไม่ทราบ"
        Me.optVDRL_RESULT9.UseVisualStyleBackColor = True
        '
        'optVDRL_RESULT4
        '
        Me.optVDRL_RESULT4.AutoSize = True
        Me.optVDRL_RESULT4.Location = New System.Drawing.Point(280, 3)
        Me.optVDRL_RESULT4.Name = "optVDRL_RESULT4"
        Me.optVDRL_RESULT4.Size = New System.Drawing.Size(104, 21)
        Me.optVDRL_RESULT4.TabIndex = 712
        Me.optVDRL_RESULT4.TabStop = True
        Me.optVDRL_RESULT4.Text = "4 = รอผลตรวจ"
        Me.optVDRL_RESULT4.UseVisualStyleBackColor = True
        '
        'optVDRL_RESULT2
        '
        Me.optVDRL_RESULT2.AutoSize = True
        Me.optVDRL_RESULT2.Location = New System.Drawing.Point(87, 2)
        Me.optVDRL_RESULT2.Name = "optVDRL_RESULT2"
        Me.optVDRL_RESULT2.Size = New System.Drawing.Size(86, 21)
        Me.optVDRL_RESULT2.TabIndex = 710
        Me.optVDRL_RESULT2.TabStop = True
        Me.optVDRL_RESULT2.Text = "2 = ผิดปกติ"
        Me.optVDRL_RESULT2.UseVisualStyleBackColor = True
        '
        'optVDRL_RESULT1
        '
        Me.optVDRL_RESULT1.AutoSize = True
        Me.optVDRL_RESULT1.Location = New System.Drawing.Point(3, 2)
        Me.optVDRL_RESULT1.Name = "optVDRL_RESULT1"
        Me.optVDRL_RESULT1.Size = New System.Drawing.Size(71, 21)
        Me.optVDRL_RESULT1.TabIndex = 709
        Me.optVDRL_RESULT1.TabStop = True
        Me.optVDRL_RESULT1.Text = "1 = ปกติ"
        Me.optVDRL_RESULT1.UseVisualStyleBackColor = True
        '
        'optVDRL_RESULT3
        '
        Me.optVDRL_RESULT3.AutoSize = True
        Me.optVDRL_RESULT3.Location = New System.Drawing.Point(187, 2)
        Me.optVDRL_RESULT3.Name = "optVDRL_RESULT3"
        Me.optVDRL_RESULT3.Size = New System.Drawing.Size(88, 21)
        Me.optVDRL_RESULT3.TabIndex = 711
        Me.optVDRL_RESULT3.TabStop = True
        Me.optVDRL_RESULT3.Text = "3 = ไม่ตรวจ"
        Me.optVDRL_RESULT3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(150, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 17)
        Me.Label3.TabIndex = 775
        Me.Label3.Text = "ผลการตรวจ HB"
        '
        'txtVDRL_RESULT
        '
        Me.txtVDRL_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVDRL_RESULT.HidePromptOnLeave = True
        Me.txtVDRL_RESULT.Location = New System.Drawing.Point(244, 101)
        Me.txtVDRL_RESULT.Mask = "0"
        Me.txtVDRL_RESULT.Name = "txtVDRL_RESULT"
        Me.txtVDRL_RESULT.Size = New System.Drawing.Size(46, 25)
        Me.txtVDRL_RESULT.TabIndex = 771
        Me.txtVDRL_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtVDRL_RESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(340, 72)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker2.TabIndex = 778
        Me.DateTimePicker2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(135, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 17)
        Me.Label5.TabIndex = 772
        Me.Label5.Text = "ผลการตรวจ VDRL"
        '
        'txtEDC
        '
        Me.txtEDC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEDC.Location = New System.Drawing.Point(244, 72)
        Me.txtEDC.Mask = "00/00/0000"
        Me.txtEDC.Name = "txtEDC"
        Me.txtEDC.Size = New System.Drawing.Size(90, 25)
        Me.txtEDC.TabIndex = 776
        Me.txtEDC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEDC.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEDC.ValidatingType = GetType(Date)
        '
        'cmdEDC
        '
        Me.cmdEDC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEDC.Image = My.Resources.Resources.c_calenda
        Me.cmdEDC.Location = New System.Drawing.Point(515, 72)
        Me.cmdEDC.Name = "cmdEDC"
        Me.cmdEDC.Size = New System.Drawing.Size(30, 23)
        Me.cmdEDC.TabIndex = 777
        Me.cmdEDC.UseVisualStyleBackColor = True
        Me.cmdEDC.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(116, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 17)
        Me.Label2.TabIndex = 775
        Me.Label2.Text = "วันกำหนดคลอด (EDC)"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(340, 44)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker1.TabIndex = 774
        '
        'txtLMP
        '
        Me.txtLMP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLMP.Location = New System.Drawing.Point(244, 44)
        Me.txtLMP.Mask = "00/00/0000"
        Me.txtLMP.Name = "txtLMP"
        Me.txtLMP.Size = New System.Drawing.Size(90, 25)
        Me.txtLMP.TabIndex = 772
        Me.txtLMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLMP.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtLMP.ValidatingType = GetType(Date)
        '
        'cmdLMP
        '
        Me.cmdLMP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLMP.Image = My.Resources.Resources.c_calenda
        Me.cmdLMP.Location = New System.Drawing.Point(515, 44)
        Me.cmdLMP.Name = "cmdLMP"
        Me.cmdLMP.Size = New System.Drawing.Size(30, 23)
        Me.cmdLMP.TabIndex = 773
        Me.cmdLMP.UseVisualStyleBackColor = True
        Me.cmdLMP.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(232, 17)
        Me.Label9.TabIndex = 771
        Me.Label9.Text = "วันแรกของการมีประจำเดือนครั้งสุดท้าย (LMP)"
        '
        'txtGRAVIDA
        '
        Me.txtGRAVIDA.Location = New System.Drawing.Point(244, 16)
        Me.txtGRAVIDA.MaxLength = 2
        Me.txtGRAVIDA.Name = "txtGRAVIDA"
        Me.txtGRAVIDA.Size = New System.Drawing.Size(50, 25)
        Me.txtGRAVIDA.TabIndex = 1
        Me.txtGRAVIDA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(195, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ครรภ์ที่"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = My.Resources.Resources.a_edit4
        Me.Button1.Location = New System.Drawing.Point(603, 140)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 33)
        Me.Button1.TabIndex = 984
        Me.Button1.Text = "บันทึกแบบละเอียด"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox2.Controls.Add(Me.txtAPDATE)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.txtANCRESULT)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtGA)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.cmdSave)
        Me.GroupBox2.Controls.Add(Me.cmdDel)
        Me.GroupBox2.Controls.Add(Me.cmdAdd)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.cmdDateServ)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 294)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(887, 183)
        Me.GroupBox2.TabIndex = 745
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการฝากครรภ์"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 119)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(93, 17)
        Me.Label19.TabIndex = 993
        Me.Label19.Text = "นัดหมายครั้งต่อไป"
        '
        'Button8
        '
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Location = New System.Drawing.Point(424, 113)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 27)
        Me.Button8.TabIndex = 992
        Me.Button8.Text = "+4 Wk"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.Location = New System.Drawing.Point(360, 113)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 27)
        Me.Button7.TabIndex = 991
        Me.Button7.Text = "+1 Wk"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(299, 113)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 27)
        Me.Button6.TabIndex = 990
        Me.Button6.Text = "4Wk"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(235, 113)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 27)
        Me.Button5.TabIndex = 989
        Me.Button5.Text = "3Wk"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(171, 113)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(58, 27)
        Me.Button4.TabIndex = 988
        Me.Button4.Text = "2Wk"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(107, 113)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 27)
        Me.Button3.TabIndex = 987
        Me.Button3.Text = "1 Wk"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Location = New System.Drawing.Point(205, 145)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker6.TabIndex = 986
        '
        'txtAPDATE
        '
        Me.txtAPDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAPDATE.Location = New System.Drawing.Point(107, 145)
        Me.txtAPDATE.Mask = "00/00/0000"
        Me.txtAPDATE.Name = "txtAPDATE"
        Me.txtAPDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtAPDATE.TabIndex = 985
        Me.txtAPDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAPDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtAPDATE.ValidatingType = GetType(Date)
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optANCRESULT9)
        Me.Panel5.Controls.Add(Me.optANCRESULT2)
        Me.Panel5.Controls.Add(Me.optANCRESULT1)
        Me.Panel5.Location = New System.Drawing.Point(360, 57)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(300, 22)
        Me.Panel5.TabIndex = 776
        '
        'optANCRESULT9
        '
        Me.optANCRESULT9.AutoSize = True
        Me.optANCRESULT9.Location = New System.Drawing.Point(178, 2)
        Me.optANCRESULT9.Name = "optANCRESULT9"
        Me.optANCRESULT9.Size = New System.Drawing.Size(89, 21)
        Me.optANCRESULT9.TabIndex = 713
        Me.optANCRESULT9.TabStop = True
        Me.optANCRESULT9.Text = "9 = ไม่ทราบ"
        Me.optANCRESULT9.UseVisualStyleBackColor = True
        '
        'optANCRESULT2
        '
        Me.optANCRESULT2.AutoSize = True
        Me.optANCRESULT2.Location = New System.Drawing.Point(87, 2)
        Me.optANCRESULT2.Name = "optANCRESULT2"
        Me.optANCRESULT2.Size = New System.Drawing.Size(86, 21)
        Me.optANCRESULT2.TabIndex = 710
        Me.optANCRESULT2.TabStop = True
        Me.optANCRESULT2.Text = "2 = ผิดปกติ"
        Me.optANCRESULT2.UseVisualStyleBackColor = True
        '
        'optANCRESULT1
        '
        Me.optANCRESULT1.AutoSize = True
        Me.optANCRESULT1.Location = New System.Drawing.Point(3, 2)
        Me.optANCRESULT1.Name = "optANCRESULT1"
        Me.optANCRESULT1.Size = New System.Drawing.Size(71, 21)
        Me.optANCRESULT1.TabIndex = 709
        Me.optANCRESULT1.TabStop = True
        Me.optANCRESULT1.Text = "1 = ปกติ"
        Me.optANCRESULT1.UseVisualStyleBackColor = True
        '
        'txtANCRESULT
        '
        Me.txtANCRESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtANCRESULT.HidePromptOnLeave = True
        Me.txtANCRESULT.Location = New System.Drawing.Point(308, 57)
        Me.txtANCRESULT.Mask = "0"
        Me.txtANCRESULT.Name = "txtANCRESULT"
        Me.txtANCRESULT.Size = New System.Drawing.Size(46, 25)
        Me.txtANCRESULT.TabIndex = 774
        Me.txtANCRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtANCRESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(164, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 17)
        Me.Label13.TabIndex = 809
        Me.Label13.Text = "สัปดาห์"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(214, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 17)
        Me.Label14.TabIndex = 775
        Me.Label14.Text = "ผลการตรวจครรภ์"
        '
        'txtGA
        '
        Me.txtGA.Location = New System.Drawing.Point(107, 57)
        Me.txtGA.MaxLength = 2
        Me.txtGA.Name = "txtGA"
        Me.txtGA.Size = New System.Drawing.Size(46, 25)
        Me.txtGA.TabIndex = 791
        Me.txtGA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(47, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 17)
        Me.Label12.TabIndex = 790
        Me.Label12.Text = "อายุครรภ์"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(107, 85)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER.TabIndex = 807
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(205, 85)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(277, 25)
        Me.cboPROVIDER.TabIndex = 808
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(41, 88)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 806
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(747, 140)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 771
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(840, 140)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 797
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(794, 140)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 796
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(205, 30)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(21, 25)
        Me.DateTimePicker4.TabIndex = 774
        Me.DateTimePicker4.Visible = False
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(107, 29)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 772
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'cmdDateServ
        '
        Me.cmdDateServ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDateServ.Image = My.Resources.Resources.c_calenda
        Me.cmdDateServ.Location = New System.Drawing.Point(404, 30)
        Me.cmdDateServ.Name = "cmdDateServ"
        Me.cmdDateServ.Size = New System.Drawing.Size(30, 23)
        Me.cmdDateServ.TabIndex = 773
        Me.cmdDateServ.UseVisualStyleBackColor = True
        Me.cmdDateServ.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(27, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 17)
        Me.Label11.TabIndex = 771
        Me.Label11.Text = "วันที่รับบริการ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 505)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 17)
        Me.Label42.TabIndex = 747
        Me.Label42.Text = "ข้อมูลการฝากครรภ์"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 522)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(887, 125)
        Me.ListView1.TabIndex = 746
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Timer1
        '
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.Image = My.Resources.Resources.a_search
        Me.Button2.Location = New System.Drawing.Point(791, 483)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(108, 33)
        Me.Button2.TabIndex = 985
        Me.Button2.Text = "ดูแบบละเอียด"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button9.Image = My.Resources.Resources.a_mydata3
        Me.Button9.Location = New System.Drawing.Point(615, 483)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(168, 33)
        Me.Button9.TabIndex = 994
        Me.Button9.Text = "ประวัติการฝากครรภ์ที่อื่น"
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button9.UseVisualStyleBackColor = True
        '
        'frmAncService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 659)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAncService"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการตั้งครรภ์และฝากครรภ์"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelError.ResumeLayout(False)
        Me.PanelError.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
