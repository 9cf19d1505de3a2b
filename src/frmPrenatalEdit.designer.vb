Partial Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrenatalEdit))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmdEDCrefresh = New System.Windows.Forms.Button()
        Me.cmdLABORSAVE = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTHALASSEMIA9 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA4 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA2 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA1 = New System.Windows.Forms.RadioButton()
        Me.optTHALASSEMIA3 = New System.Windows.Forms.RadioButton()
        Me.txtTHALASSEMIA = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHCT_RESULT = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_HCT = New System.Windows.Forms.MaskedTextBox()
        Me.cmdHCT = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHB_RESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optVDRL_RESULT9 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT4 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT2 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT1 = New System.Windows.Forms.RadioButton()
        Me.optVDRL_RESULT3 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtVDRL_RESULT = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEDC = New System.Windows.Forms.MaskedTextBox()
        Me.cmdEDC = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtLMP = New System.Windows.Forms.MaskedTextBox()
        Me.cmdLMP = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtGRAVIDA = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cmdDel)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.cmdEDCrefresh)
        Me.GroupBox2.Controls.Add(Me.cmdLABORSAVE)
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.txtTHALASSEMIA)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtHCT_RESULT)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox2.Controls.Add(Me.txtDATE_HCT)
        Me.GroupBox2.Controls.Add(Me.cmdHCT)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.txtHIV_RESULT)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtHB_RESULT)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtVDRL_RESULT)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtEDC)
        Me.GroupBox2.Controls.Add(Me.cmdEDC)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtLMP)
        Me.GroupBox2.Controls.Add(Me.cmdLMP)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtGRAVIDA)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(676, 308)
        Me.GroupBox2.TabIndex = 749
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลเกี่ยวกับการตั้งครรภ์"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(158, 271)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER.TabIndex = 1002
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPROVIDER, "PROVIDER")
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = Global.FenvaTro.My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(629, 267)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 30)
        Me.cmdDel.TabIndex = 887
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(254, 271)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 1004
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(91, 274)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 1003
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'cmdEDCrefresh
        '
        Me.cmdEDCrefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEDCrefresh.Image = Global.FenvaTro.My.Resources.Resources.a_refresh
        Me.cmdEDCrefresh.Location = New System.Drawing.Point(528, 267)
        Me.cmdEDCrefresh.Name = "cmdEDCrefresh"
        Me.cmdEDCrefresh.Size = New System.Drawing.Size(44, 32)
        Me.cmdEDCrefresh.TabIndex = 887
        Me.cmdEDCrefresh.UseVisualStyleBackColor = True
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORSAVE.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(578, 267)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(45, 31)
        Me.cmdLABORSAVE.TabIndex = 813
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
        Me.Panel4.Location = New System.Drawing.Point(190, 190)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(469, 22)
        Me.Panel4.TabIndex = 789
        '
        'optTHALASSEMIA9
        '
        Me.optTHALASSEMIA9.AutoSize = True
        Me.optTHALASSEMIA9.Location = New System.Drawing.Point(356, 1)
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
        Me.optTHALASSEMIA4.Location = New System.Drawing.Point(253, 1)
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
        Me.optTHALASSEMIA2.Location = New System.Drawing.Point(75, 2)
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
        Me.optTHALASSEMIA3.Location = New System.Drawing.Point(162, 3)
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
        Me.txtTHALASSEMIA.Location = New System.Drawing.Point(158, 189)
        Me.txtTHALASSEMIA.Mask = "0"
        Me.txtTHALASSEMIA.Name = "txtTHALASSEMIA"
        Me.txtTHALASSEMIA.Size = New System.Drawing.Size(29, 25)
        Me.txtTHALASSEMIA.TabIndex = 787
        Me.txtTHALASSEMIA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHALASSEMIA.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-2, 195)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 17)
        Me.Label2.TabIndex = 788
        Me.Label2.Text = "ผลการตรวจ THALASSEMIA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(214, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 17)
        Me.Label8.TabIndex = 786
        Me.Label8.Text = "%"
        '
        'txtHCT_RESULT
        '
        Me.txtHCT_RESULT.Location = New System.Drawing.Point(158, 243)
        Me.txtHCT_RESULT.MaxLength = 2
        Me.txtHCT_RESULT.Name = "txtHCT_RESULT"
        Me.txtHCT_RESULT.Size = New System.Drawing.Size(50, 25)
        Me.txtHCT_RESULT.TabIndex = 785
        Me.txtHCT_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(56, 246)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 784
        Me.Label7.Text = "ผลการตรวจ HCT"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(249, 216)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker3.TabIndex = 783
        '
        'txtDATE_HCT
        '
        Me.txtDATE_HCT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_HCT.Location = New System.Drawing.Point(158, 216)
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
        Me.cmdHCT.Image = Global.FenvaTro.My.Resources.Resources.c_calenda
        Me.cmdHCT.Location = New System.Drawing.Point(477, 220)
        Me.cmdHCT.Name = "cmdHCT"
        Me.cmdHCT.Size = New System.Drawing.Size(30, 23)
        Me.cmdHCT.TabIndex = 782
        Me.cmdHCT.UseVisualStyleBackColor = True
        Me.cmdHCT.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(68, 219)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 17)
        Me.Label4.TabIndex = 780
        Me.Label4.Text = "วันที่ตรวจ HCT"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optHIV_RESULT9)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT4)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT2)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT1)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT3)
        Me.Panel3.Location = New System.Drawing.Point(190, 159)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(469, 22)
        Me.Panel3.TabIndex = 779
        '
        'optHIV_RESULT9
        '
        Me.optHIV_RESULT9.AutoSize = True
        Me.optHIV_RESULT9.Location = New System.Drawing.Point(356, 2)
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
        Me.optHIV_RESULT4.Location = New System.Drawing.Point(253, 3)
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
        Me.optHIV_RESULT2.Location = New System.Drawing.Point(75, 2)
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
        Me.optHIV_RESULT3.Location = New System.Drawing.Point(162, 2)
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
        Me.txtHIV_RESULT.Location = New System.Drawing.Point(158, 159)
        Me.txtHIV_RESULT.Mask = "0"
        Me.txtHIV_RESULT.Name = "txtHIV_RESULT"
        Me.txtHIV_RESULT.Size = New System.Drawing.Size(29, 25)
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
        Me.Panel2.Location = New System.Drawing.Point(190, 131)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(469, 22)
        Me.Panel2.TabIndex = 776
        '
        'optHB_RESULT9
        '
        Me.optHB_RESULT9.AutoSize = True
        Me.optHB_RESULT9.Location = New System.Drawing.Point(356, 2)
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
        Me.optHB_RESULT4.Location = New System.Drawing.Point(253, 3)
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
        Me.optHB_RESULT2.Location = New System.Drawing.Point(75, 2)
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
        Me.optHB_RESULT3.Location = New System.Drawing.Point(162, 2)
        Me.optHB_RESULT3.Name = "optHB_RESULT3"
        Me.optHB_RESULT3.Size = New System.Drawing.Size(88, 21)
        Me.optHB_RESULT3.TabIndex = 711
        Me.optHB_RESULT3.TabStop = True
        Me.optHB_RESULT3.Text = "3 = ไม่ตรวจ"
        Me.optHB_RESULT3.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(60, 162)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 17)
        Me.Label9.TabIndex = 778
        Me.Label9.Text = "ผลการตรวจ HIV"
        '
        'txtHB_RESULT
        '
        Me.txtHB_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHB_RESULT.HidePromptOnLeave = True
        Me.txtHB_RESULT.Location = New System.Drawing.Point(158, 131)
        Me.txtHB_RESULT.Mask = "0"
        Me.txtHB_RESULT.Name = "txtHB_RESULT"
        Me.txtHB_RESULT.Size = New System.Drawing.Size(29, 25)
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
        Me.Panel1.Location = New System.Drawing.Point(190, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(469, 22)
        Me.Panel1.TabIndex = 773
        '
        'optVDRL_RESULT9
        '
        Me.optVDRL_RESULT9.AutoSize = True
        Me.optVDRL_RESULT9.Location = New System.Drawing.Point(356, 2)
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
        Me.optVDRL_RESULT4.Location = New System.Drawing.Point(253, 3)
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
        Me.optVDRL_RESULT2.Location = New System.Drawing.Point(75, 2)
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
        Me.optVDRL_RESULT3.Location = New System.Drawing.Point(162, 2)
        Me.optVDRL_RESULT3.Name = "optVDRL_RESULT3"
        Me.optVDRL_RESULT3.Size = New System.Drawing.Size(88, 21)
        Me.optVDRL_RESULT3.TabIndex = 711
        Me.optVDRL_RESULT3.TabStop = True
        Me.optVDRL_RESULT3.Text = "3 = ไม่ตรวจ"
        Me.optVDRL_RESULT3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(64, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 17)
        Me.Label13.TabIndex = 775
        Me.Label13.Text = "ผลการตรวจ HB"
        '
        'txtVDRL_RESULT
        '
        Me.txtVDRL_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVDRL_RESULT.HidePromptOnLeave = True
        Me.txtVDRL_RESULT.Location = New System.Drawing.Point(158, 103)
        Me.txtVDRL_RESULT.Mask = "0"
        Me.txtVDRL_RESULT.Name = "txtVDRL_RESULT"
        Me.txtVDRL_RESULT.Size = New System.Drawing.Size(29, 25)
        Me.txtVDRL_RESULT.TabIndex = 771
        Me.txtVDRL_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtVDRL_RESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(249, 73)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker2.TabIndex = 778
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(49, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 17)
        Me.Label14.TabIndex = 772
        Me.Label14.Text = "ผลการตรวจ VDRL"
        '
        'txtEDC
        '
        Me.txtEDC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEDC.Location = New System.Drawing.Point(158, 74)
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
        Me.cmdEDC.Image = Global.FenvaTro.My.Resources.Resources.c_calenda
        Me.cmdEDC.Location = New System.Drawing.Point(456, 72)
        Me.cmdEDC.Name = "cmdEDC"
        Me.cmdEDC.Size = New System.Drawing.Size(30, 23)
        Me.cmdEDC.TabIndex = 777
        Me.cmdEDC.UseVisualStyleBackColor = True
        Me.cmdEDC.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(120, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 17)
        Me.Label16.TabIndex = 775
        Me.Label16.Text = "EDC"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(249, 46)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 774
        '
        'txtLMP
        '
        Me.txtLMP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLMP.Location = New System.Drawing.Point(158, 46)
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
        Me.cmdLMP.Image = Global.FenvaTro.My.Resources.Resources.c_calenda
        Me.cmdLMP.Location = New System.Drawing.Point(456, 43)
        Me.cmdLMP.Name = "cmdLMP"
        Me.cmdLMP.Size = New System.Drawing.Size(30, 23)
        Me.cmdLMP.TabIndex = 773
        Me.cmdLMP.UseVisualStyleBackColor = True
        Me.cmdLMP.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(119, 51)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 17)
        Me.Label17.TabIndex = 771
        Me.Label17.Text = "LMP"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGRAVIDA
        '
        Me.txtGRAVIDA.Location = New System.Drawing.Point(158, 18)
        Me.txtGRAVIDA.MaxLength = 2
        Me.txtGRAVIDA.Name = "txtGRAVIDA"
        Me.txtGRAVIDA.Size = New System.Drawing.Size(50, 25)
        Me.txtGRAVIDA.TabIndex = 1
        Me.txtGRAVIDA.Text = "0"
        Me.txtGRAVIDA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(109, 21)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "ครรภ์ที่"
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 455)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 885
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(676, 115)
        Me.GroupBox1.TabIndex = 886
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(265, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 17)
        Me.Label44.TabIndex = 687
        Me.Label44.Text = "Label23"
        Me.Label44.Visible = False
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(96, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(127, 23)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(314, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(343, 54)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 23)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 54)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(22, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 54)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 25)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.FenvaTro.My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(712, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 887
        Me.PictureBox1.TabStop = False
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = Global.FenvaTro.My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(702, 184)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 40)
        Me.cmdSearhFromHome.TabIndex = 889
        Me.cmdSearhFromHome.Text = "ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = Global.FenvaTro.My.Resources.Resources.a_person2
        Me.cmdDetail.Location = New System.Drawing.Point(702, 141)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 40)
        Me.cmdDetail.TabIndex = 888
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'frmPrenatalEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(837, 478)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrenatalEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลการตั้งครรภ์"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
