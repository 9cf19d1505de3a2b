Partial Class frmChronicFU
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmChronicFU))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblSMOKE2 = New System.Windows.Forms.Label()
        Me.cboSmoke2 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblAlcohol2 = New System.Windows.Forms.Label()
        Me.cboAlcohol2 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblAlcohol = New System.Windows.Forms.Label()
        Me.cboAlcohol = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblSMOKE = New System.Windows.Forms.Label()
        Me.cboSMOKE = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtRETINA = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optRETINA8 = New System.Windows.Forms.RadioButton()
        Me.optRETINA4 = New System.Windows.Forms.RadioButton()
        Me.optRETINA9 = New System.Windows.Forms.RadioButton()
        Me.optRETINA3 = New System.Windows.Forms.RadioButton()
        Me.optRETINA2 = New System.Windows.Forms.RadioButton()
        Me.optRETINA1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFOOT = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optFOOT9 = New System.Windows.Forms.RadioButton()
        Me.optFOOT3 = New System.Windows.Forms.RadioButton()
        Me.optFOOT2 = New System.Windows.Forms.RadioButton()
        Me.optFOOT1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblSMOKE2)
        Me.GroupBox1.Controls.Add(Me.cboSmoke2)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.lblAlcohol2)
        Me.GroupBox1.Controls.Add(Me.cboAlcohol2)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.lblAlcohol)
        Me.GroupBox1.Controls.Add(Me.cboAlcohol)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.lblSMOKE)
        Me.GroupBox1.Controls.Add(Me.cboSMOKE)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtRETINA)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtFOOT)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDBP)
        Me.GroupBox1.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox1.Controls.Add(Me.txtSBP)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(14, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(867, 343)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดข้อมูลการติดตามผู้ป่วยโรคเรื้อรัง"
        '
        'lblSMOKE2
        '
        Me.lblSMOKE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSMOKE2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMOKE2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSMOKE2.Location = New System.Drawing.Point(163, 214)
        Me.lblSMOKE2.Name = "lblSMOKE2"
        Me.lblSMOKE2.Size = New System.Drawing.Size(72, 22)
        Me.lblSMOKE2.TabIndex = 919
        Me.lblSMOKE2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSmoke2
        '
        Me.cboSmoke2.DropDownWidth = 316
        Me.cboSmoke2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboSmoke2.FormattingEnabled = True
        Me.cboSmoke2.Location = New System.Drawing.Point(239, 213)
        Me.cboSmoke2.Name = "cboSmoke2"
        Me.cboSmoke2.Size = New System.Drawing.Size(502, 25)
        Me.cboSmoke2.TabIndex = 921
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(71, 217)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(83, 17)
        Me.Label33.TabIndex = 920
        Me.Label33.Text = "การให้คำแนะนำ"
        '
        'lblAlcohol2
        '
        Me.lblAlcohol2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAlcohol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAlcohol2.Location = New System.Drawing.Point(163, 270)
        Me.lblAlcohol2.Name = "lblAlcohol2"
        Me.lblAlcohol2.Size = New System.Drawing.Size(72, 22)
        Me.lblAlcohol2.TabIndex = 916
        Me.lblAlcohol2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAlcohol2
        '
        Me.cboAlcohol2.DropDownWidth = 316
        Me.cboAlcohol2.FormattingEnabled = True
        Me.cboAlcohol2.Location = New System.Drawing.Point(239, 269)
        Me.cboAlcohol2.Name = "cboAlcohol2"
        Me.cboAlcohol2.Size = New System.Drawing.Size(502, 25)
        Me.cboAlcohol2.TabIndex = 918
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(71, 273)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 17)
        Me.Label29.TabIndex = 917
        Me.Label29.Text = "การให้คำแนะนำ"
        '
        'lblAlcohol
        '
        Me.lblAlcohol.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAlcohol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAlcohol.Location = New System.Drawing.Point(163, 242)
        Me.lblAlcohol.Name = "lblAlcohol"
        Me.lblAlcohol.Size = New System.Drawing.Size(72, 22)
        Me.lblAlcohol.TabIndex = 913
        Me.lblAlcohol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAlcohol
        '
        Me.cboAlcohol.DropDownWidth = 316
        Me.cboAlcohol.FormattingEnabled = True
        Me.cboAlcohol.Location = New System.Drawing.Point(239, 241)
        Me.cboAlcohol.Name = "cboAlcohol"
        Me.cboAlcohol.Size = New System.Drawing.Size(502, 25)
        Me.cboAlcohol.TabIndex = 915
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(19, 245)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(135, 17)
        Me.Label22.TabIndex = 914
        Me.Label22.Text = "คัดกรองการดื่มแอลกอฮอล์"
        '
        'lblSMOKE
        '
        Me.lblSMOKE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSMOKE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMOKE.Location = New System.Drawing.Point(163, 186)
        Me.lblSMOKE.Name = "lblSMOKE"
        Me.lblSMOKE.Size = New System.Drawing.Size(72, 22)
        Me.lblSMOKE.TabIndex = 907
        Me.lblSMOKE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSMOKE
        '
        Me.cboSMOKE.DropDownWidth = 316
        Me.cboSMOKE.FormattingEnabled = True
        Me.cboSMOKE.Location = New System.Drawing.Point(239, 185)
        Me.cboSMOKE.Name = "cboSMOKE"
        Me.cboSMOKE.Size = New System.Drawing.Size(502, 25)
        Me.cboSMOKE.TabIndex = 909
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(53, 189)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 17)
        Me.Label20.TabIndex = 908
        Me.Label20.Text = "คัดกรองการสูบบุหรี่"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(163, 22)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 882
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(79, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 883
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(780, 303)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(81, 34)
        Me.cmdSave.TabIndex = 881
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(163, 298)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(72, 25)
        Me.txtPROVIDER.TabIndex = 852
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(239, 298)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(334, 25)
        Me.cboPROVIDER.TabIndex = 853
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(93, 302)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 851
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'txtRETINA
        '
        Me.txtRETINA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRETINA.HidePromptOnLeave = True
        Me.txtRETINA.Location = New System.Drawing.Point(163, 108)
        Me.txtRETINA.Mask = "0"
        Me.txtRETINA.Name = "txtRETINA"
        Me.txtRETINA.Size = New System.Drawing.Size(29, 25)
        Me.txtRETINA.TabIndex = 848
        Me.txtRETINA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRETINA.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optRETINA8)
        Me.Panel1.Controls.Add(Me.optRETINA4)
        Me.Panel1.Controls.Add(Me.optRETINA9)
        Me.Panel1.Controls.Add(Me.optRETINA3)
        Me.Panel1.Controls.Add(Me.optRETINA2)
        Me.Panel1.Controls.Add(Me.optRETINA1)
        Me.Panel1.Location = New System.Drawing.Point(196, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(583, 73)
        Me.Panel1.TabIndex = 850
        '
        'optRETINA8
        '
        Me.optRETINA8.AutoSize = True
        Me.optRETINA8.Location = New System.Drawing.Point(3, 52)
        Me.optRETINA8.Name = "optRETINA8"
        Me.optRETINA8.Size = New System.Drawing.Size(88, 21)
        Me.optRETINA8.TabIndex = 716
        Me.optRETINA8.TabStop = True
        Me.optRETINA8.Text = "8 = ไม่ตรวจ"
        Me.optRETINA8.UseVisualStyleBackColor = True
        '
        'optRETINA4
        '
        Me.optRETINA4.AutoSize = True
        Me.optRETINA4.Location = New System.Drawing.Point(247, 26)
        Me.optRETINA4.Name = "optRETINA4"
        Me.optRETINA4.Size = New System.Drawing.Size(238, 21)
        Me.optRETINA4.TabIndex = 715
        Me.optRETINA4.TabStop = True
        Me.optRETINA4.Text = "4 = ตรวจด้วย Fundus camera ผลไม่ปกติ"
        Me.optRETINA4.UseVisualStyleBackColor = True
        '
        'optRETINA9
        '
        Me.optRETINA9.AutoSize = True
        Me.optRETINA9.Location = New System.Drawing.Point(247, 52)
        Me.optRETINA9.Name = "optRETINA9"
        Me.optRETINA9.Size = New System.Drawing.Size(89, 21)
        Me.optRETINA9.TabIndex = 714
        Me.optRETINA9.TabStop = True
        Me.optRETINA9.Text = "9 = ไม่ทราบ"
        Me.optRETINA9.UseVisualStyleBackColor = True
        '
        'optRETINA3
        '
        Me.optRETINA3.AutoSize = True
        Me.optRETINA3.Location = New System.Drawing.Point(3, 26)
        Me.optRETINA3.Name = "optRETINA3"
        Me.optRETINA3.Size = New System.Drawing.Size(227, 21)
        Me.optRETINA3.TabIndex = 713
        Me.optRETINA3.TabStop = True
        Me.optRETINA3.Text = "3 =  ตรวจ Opthalmoscope ผลไม่ปกติ"
        Me.optRETINA3.UseVisualStyleBackColor = True
        '
        'optRETINA2
        '
        Me.optRETINA2.AutoSize = True
        Me.optRETINA2.Location = New System.Drawing.Point(247, 1)
        Me.optRETINA2.Name = "optRETINA2"
        Me.optRETINA2.Size = New System.Drawing.Size(228, 21)
        Me.optRETINA2.TabIndex = 710
        Me.optRETINA2.TabStop = True
        Me.optRETINA2.Text = "2 = ตรวจด้วย Fundus camera ผลปกติ"
        Me.optRETINA2.UseVisualStyleBackColor = True
        '
        'optRETINA1
        '
        Me.optRETINA1.AutoSize = True
        Me.optRETINA1.Location = New System.Drawing.Point(3, 2)
        Me.optRETINA1.Name = "optRETINA1"
        Me.optRETINA1.Size = New System.Drawing.Size(213, 21)
        Me.optRETINA1.TabIndex = 709
        Me.optRETINA1.TabStop = True
        Me.optRETINA1.Text = "1 = ตรวจ Opthalmoscope ผลปกติ"
        Me.optRETINA1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(55, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 17)
        Me.Label2.TabIndex = 849
        Me.Label2.Text = "ตรวจจอประสาทตา"
        '
        'txtFOOT
        '
        Me.txtFOOT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFOOT.HidePromptOnLeave = True
        Me.txtFOOT.Location = New System.Drawing.Point(163, 79)
        Me.txtFOOT.Mask = "0"
        Me.txtFOOT.Name = "txtFOOT"
        Me.txtFOOT.Size = New System.Drawing.Size(29, 25)
        Me.txtFOOT.TabIndex = 845
        Me.txtFOOT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFOOT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optFOOT9)
        Me.Panel2.Controls.Add(Me.optFOOT3)
        Me.Panel2.Controls.Add(Me.optFOOT2)
        Me.Panel2.Controls.Add(Me.optFOOT1)
        Me.Panel2.Location = New System.Drawing.Point(196, 79)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(582, 22)
        Me.Panel2.TabIndex = 847
        '
        'optFOOT9
        '
        Me.optFOOT9.AutoSize = True
        Me.optFOOT9.Location = New System.Drawing.Point(390, 1)
        Me.optFOOT9.Name = "optFOOT9"
        Me.optFOOT9.Size = New System.Drawing.Size(89, 21)
        Me.optFOOT9.TabIndex = 714
        Me.optFOOT9.TabStop = True
        Me.optFOOT9.Text = "9 = ไม่ทราบ"
        Me.optFOOT9.UseVisualStyleBackColor = True
        '
        'optFOOT3
        '
        Me.optFOOT3.AutoSize = True
        Me.optFOOT3.Location = New System.Drawing.Point(247, 1)
        Me.optFOOT3.Name = "optFOOT3"
        Me.optFOOT3.Size = New System.Drawing.Size(122, 21)
        Me.optFOOT3.TabIndex = 713
        Me.optFOOT3.TabStop = True
        Me.optFOOT3.Text = "3 = ตรวจผลไม่ปกติ"
        Me.optFOOT3.UseVisualStyleBackColor = True
        '
        'optFOOT2
        '
        Me.optFOOT2.AutoSize = True
        Me.optFOOT2.Location = New System.Drawing.Point(136, 1)
        Me.optFOOT2.Name = "optFOOT2"
        Me.optFOOT2.Size = New System.Drawing.Size(88, 21)
        Me.optFOOT2.TabIndex = 710
        Me.optFOOT2.TabStop = True
        Me.optFOOT2.Text = "2 = ไม่ตรวจ"
        Me.optFOOT2.UseVisualStyleBackColor = True
        '
        'optFOOT1
        '
        Me.optFOOT1.AutoSize = True
        Me.optFOOT1.Location = New System.Drawing.Point(3, 1)
        Me.optFOOT1.Name = "optFOOT1"
        Me.optFOOT1.Size = New System.Drawing.Size(116, 21)
        Me.optFOOT1.TabIndex = 709
        Me.optFOOT1.TabStop = True
        Me.optFOOT1.Text = "1 = ตรวจ ผลปกติ"
        Me.optFOOT1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(103, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 17)
        Me.Label1.TabIndex = 846
        Me.Label1.Text = "ตรวจเท้า"
        '
        'txtDBP
        '
        Me.txtDBP.Location = New System.Drawing.Point(209, 50)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 2
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Location = New System.Drawing.Point(675, 50)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 5
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.Location = New System.Drawing.Point(163, 50)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP.TabIndex = 1
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(201, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 756
        Me.Label18.Text = "/"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(400, 54)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 754
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(255, 54)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 755
        Me.Label31.Text = "mmHg"
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(493, 50)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 4
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(81, 54)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 17)
        Me.Label34.TabIndex = 754
        Me.Label34.Text = "ความดันเลือด"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(307, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 753
        Me.Label24.Text = "น้ำหนัก"
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(354, 50)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 3
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(452, 54)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 755
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(721, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 17)
        Me.Label16.TabIndex = 758
        Me.Label16.Text = "เซนติเมตร"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(541, 54)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 17)
        Me.Label26.TabIndex = 756
        Me.Label26.Text = "เซนติเมตร"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(610, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 757
        Me.Label17.Text = "เส้นรอบเอว"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 365)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(116, 17)
        Me.Label42.TabIndex = 752
        Me.Label42.Text = "ข้อมูลการตรวจติดตาม"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 385)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(869, 307)
        Me.ListView1.TabIndex = 751
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Chart1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.Chart1.BorderlineColor = System.Drawing.Color.Gray
        Me.Chart1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart1.BorderSkin.BackColor = System.Drawing.Color.White
        Me.Chart1.BorderSkin.BackSecondaryColor = System.Drawing.Color.Transparent
        Me.Chart1.BorderSkin.BorderColor = System.Drawing.Color.Blue
        Me.Chart1.BorderSkin.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart1.BorderSkin.BorderWidth = 2
        Me.Chart1.BorderSkin.PageColor = System.Drawing.SystemColors.Control
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Leelawadee UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.BackColor = System.Drawing.Color.Gainsboro
        ChartArea1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.Font = New System.Drawing.Font("Leelawadee UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Legend1.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(14, 385)
        Me.Chart1.Name = "Chart1"
        Series1.BorderWidth = 2
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series1.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series1.IsValueShownAsLabel = True
        Series1.Legend = "Legend1"
        Series1.MarkerSize = 8
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series1.Name = "SBP"
        Series2.BorderWidth = 2
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.IsValueShownAsLabel = True
        Series2.Legend = "Legend1"
        Series2.MarkerSize = 8
        Series2.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Square
        Series2.Name = "DBP"
        Series3.ChartArea = "ChartArea1"
        Series3.IsValueShownAsLabel = True
        Series3.Legend = "Legend1"
        Series3.Name = "WEIGHT"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Size = New System.Drawing.Size(869, 312)
        Me.Chart1.TabIndex = 753
        Me.Chart1.Text = "Chart1"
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
        'RadioButton2
        '
        Me.RadioButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(767, 358)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(116, 21)
        Me.RadioButton2.TabIndex = 761
        Me.RadioButton2.Text = "แผนภูมิการติดตาม"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(659, 357)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(85, 21)
        Me.RadioButton1.TabIndex = 760
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ตารางข้อมูล"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'frmChronicFU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 704)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmChronicFU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการตรวจติดตามผู้ป่วบโรคเรื้อรัง (เบาหวาน ความดันฯ)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
