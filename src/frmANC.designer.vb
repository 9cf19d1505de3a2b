Partial Class frmANC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmANC))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDetail = New System.Windows.Forms.Button()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtHCT_RESULT2 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_HCT2 = New System.Windows.Forms.MaskedTextBox()
        Me.cmdHCT2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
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
        Me.PanelError = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdNewbornError = New System.Windows.Forms.Button()
        Me.cmdLABORerror = New System.Windows.Forms.Button()
        Me.cmdANCerror = New System.Windows.Forms.Button()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.cmdLABOR = New System.Windows.Forms.Button()
        Me.cmdPRENATAL = New System.Windows.Forms.Button()
        Me.cmdAnc = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelError.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdSearhFromHome)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdDetail)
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
        Me.GroupBox1.Size = New System.Drawing.Size(858, 115)
        Me.GroupBox1.TabIndex = 664
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(670, 21)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 40)
        Me.cmdSearhFromHome.TabIndex = 689
        Me.cmdSearhFromHome.Text = "ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(265, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(52, 15)
        Me.Label44.TabIndex = 687
        Me.Label44.Text = "Label23"
        Me.Label44.Visible = False
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 23)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 23)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 23)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 15)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'cmdDetail
        '
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.Location = New System.Drawing.Point(670, 65)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 40)
        Me.cmdDetail.TabIndex = 530
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 15)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(96, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 15)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 23)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(314, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 15)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(343, 53)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 23)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 24)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 23)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 15)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 53)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 23)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(22, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 15)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 15)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 53)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 23)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(114, 15)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtHCT_RESULT2)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox2.Controls.Add(Me.txtDATE_HCT2)
        Me.GroupBox2.Controls.Add(Me.cmdHCT2)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.cmdAdd)
        Me.GroupBox2.Controls.Add(Me.cmdDel)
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
        Me.GroupBox2.Location = New System.Drawing.Point(201, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(653, 288)
        Me.GroupBox2.TabIndex = 748
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลเกี่ยวกับการตั้งครรภ์"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(158, 220)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(90, 25)
        Me.txtPROVIDER.TabIndex = 999
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPROVIDER, "PROVIDER")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(483, 198)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(19, 17)
        Me.Label21.TabIndex = 997
        Me.Label21.Text = "%"
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(254, 220)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 1001
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(94, 223)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 1000
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'txtHCT_RESULT2
        '
        Me.txtHCT_RESULT2.Location = New System.Drawing.Point(427, 192)
        Me.txtHCT_RESULT2.MaxLength = 2
        Me.txtHCT_RESULT2.Name = "txtHCT_RESULT2"
        Me.txtHCT_RESULT2.Size = New System.Drawing.Size(50, 25)
        Me.txtHCT_RESULT2.TabIndex = 996
        Me.txtHCT_RESULT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(288, 195)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(137, 17)
        Me.Label22.TabIndex = 995
        Me.Label22.Text = "ผลการตรวจ HCT ครั้งที่ 2"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(254, 189)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker5.TabIndex = 994
        '
        'txtDATE_HCT2
        '
        Me.txtDATE_HCT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_HCT2.Location = New System.Drawing.Point(158, 190)
        Me.txtDATE_HCT2.Mask = "00/00/0000"
        Me.txtDATE_HCT2.Name = "txtDATE_HCT2"
        Me.txtDATE_HCT2.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_HCT2.TabIndex = 992
        Me.txtDATE_HCT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_HCT2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_HCT2.ValidatingType = GetType(Date)
        '
        'cmdHCT2
        '
        Me.cmdHCT2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHCT2.Image = My.Resources.Resources.c_calenda
        Me.cmdHCT2.Location = New System.Drawing.Point(6, 131)
        Me.cmdHCT2.Name = "cmdHCT2"
        Me.cmdHCT2.Size = New System.Drawing.Size(30, 23)
        Me.cmdHCT2.TabIndex = 993
        Me.cmdHCT2.UseVisualStyleBackColor = True
        Me.cmdHCT2.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(30, 194)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(125, 17)
        Me.Label23.TabIndex = 991
        Me.Label23.Text = "วันที่ตรวจ HCT ครั้งที่ 2"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(551, 252)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(44, 32)
        Me.cmdAdd.TabIndex = 888
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "เพิ่มข้อมูลบุตร")
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(598, 252)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(44, 32)
        Me.cmdDel.TabIndex = 887
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdEDCrefresh
        '
        Me.cmdEDCrefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEDCrefresh.Image = My.Resources.Resources.a_refresh
        Me.cmdEDCrefresh.Location = New System.Drawing.Point(457, 252)
        Me.cmdEDCrefresh.Name = "cmdEDCrefresh"
        Me.cmdEDCrefresh.Size = New System.Drawing.Size(44, 32)
        Me.cmdEDCrefresh.TabIndex = 887
        Me.ToolTip1.SetToolTip(Me.cmdEDCrefresh, "คำนวณค่า EDC และ LMP")
        Me.cmdEDCrefresh.UseVisualStyleBackColor = True
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORSAVE.Image = My.Resources.Resources.a_save
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(504, 252)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(44, 32)
        Me.cmdLABORSAVE.TabIndex = 813
        Me.cmdLABORSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdLABORSAVE, "บันทึก (Ctrl+S)")
        Me.cmdLABORSAVE.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA9)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA4)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA2)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA1)
        Me.Panel4.Controls.Add(Me.optTHALASSEMIA3)
        Me.Panel4.Location = New System.Drawing.Point(190, 134)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(446, 22)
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
        Me.txtTHALASSEMIA.Location = New System.Drawing.Point(158, 133)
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
        Me.Label2.Location = New System.Drawing.Point(16, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 17)
        Me.Label2.TabIndex = 788
        Me.Label2.Text = "การตรวจ THALASSEMIA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(483, 166)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 17)
        Me.Label8.TabIndex = 786
        Me.Label8.Text = "%"
        '
        'txtHCT_RESULT
        '
        Me.txtHCT_RESULT.Location = New System.Drawing.Point(427, 163)
        Me.txtHCT_RESULT.MaxLength = 2
        Me.txtHCT_RESULT.Name = "txtHCT_RESULT"
        Me.txtHCT_RESULT.Size = New System.Drawing.Size(50, 25)
        Me.txtHCT_RESULT.TabIndex = 785
        Me.txtHCT_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(288, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 17)
        Me.Label7.TabIndex = 784
        Me.Label7.Text = "ผลการตรวจ HCT ครั้งที่ 1"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(254, 160)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker3.TabIndex = 783
        '
        'txtDATE_HCT
        '
        Me.txtDATE_HCT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_HCT.Location = New System.Drawing.Point(158, 161)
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
        Me.cmdHCT.Location = New System.Drawing.Point(6, 103)
        Me.cmdHCT.Name = "cmdHCT"
        Me.cmdHCT.Size = New System.Drawing.Size(30, 23)
        Me.cmdHCT.TabIndex = 782
        Me.cmdHCT.UseVisualStyleBackColor = True
        Me.cmdHCT.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 17)
        Me.Label4.TabIndex = 780
        Me.Label4.Text = "วันที่ตรวจ HCT ครั้งที่ 1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optHIV_RESULT9)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT4)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT2)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT1)
        Me.Panel3.Controls.Add(Me.optHIV_RESULT3)
        Me.Panel3.Location = New System.Drawing.Point(190, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(446, 22)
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
        Me.txtHIV_RESULT.Location = New System.Drawing.Point(158, 103)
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
        Me.Panel2.Location = New System.Drawing.Point(190, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(446, 22)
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
        Me.Label9.Location = New System.Drawing.Point(78, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 17)
        Me.Label9.TabIndex = 778
        Me.Label9.Text = "การตรวจ HIV"
        '
        'txtHB_RESULT
        '
        Me.txtHB_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHB_RESULT.HidePromptOnLeave = True
        Me.txtHB_RESULT.Location = New System.Drawing.Point(158, 75)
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
        Me.Panel1.Location = New System.Drawing.Point(190, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(446, 22)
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
        Me.Label13.Location = New System.Drawing.Point(82, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 17)
        Me.Label13.TabIndex = 775
        Me.Label13.Text = "การตรวจ HB"
        '
        'txtVDRL_RESULT
        '
        Me.txtVDRL_RESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVDRL_RESULT.HidePromptOnLeave = True
        Me.txtVDRL_RESULT.Location = New System.Drawing.Point(158, 47)
        Me.txtVDRL_RESULT.Mask = "0"
        Me.txtVDRL_RESULT.Name = "txtVDRL_RESULT"
        Me.txtVDRL_RESULT.Size = New System.Drawing.Size(29, 25)
        Me.txtVDRL_RESULT.TabIndex = 771
        Me.txtVDRL_RESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtVDRL_RESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(610, 20)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker2.TabIndex = 778
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(67, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 17)
        Me.Label14.TabIndex = 772
        Me.Label14.Text = "การตรวจ VDRL"
        '
        'txtEDC
        '
        Me.txtEDC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEDC.Location = New System.Drawing.Point(514, 20)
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
        Me.cmdEDC.Location = New System.Drawing.Point(6, 73)
        Me.cmdEDC.Name = "cmdEDC"
        Me.cmdEDC.Size = New System.Drawing.Size(30, 23)
        Me.cmdEDC.TabIndex = 777
        Me.cmdEDC.UseVisualStyleBackColor = True
        Me.cmdEDC.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(387, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 17)
        Me.Label16.TabIndex = 775
        Me.Label16.Text = "วันกำหนดคลอด (EDC)"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(350, 20)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker1.TabIndex = 774
        '
        'txtLMP
        '
        Me.txtLMP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLMP.Location = New System.Drawing.Point(254, 20)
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
        Me.cmdLMP.Location = New System.Drawing.Point(6, 45)
        Me.cmdLMP.Name = "cmdLMP"
        Me.cmdLMP.Size = New System.Drawing.Size(30, 23)
        Me.cmdLMP.TabIndex = 773
        Me.cmdLMP.UseVisualStyleBackColor = True
        Me.cmdLMP.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(221, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 17)
        Me.Label17.TabIndex = 771
        Me.Label17.Text = "LMP"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGRAVIDA
        '
        Me.txtGRAVIDA.Location = New System.Drawing.Point(158, 20)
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
        Me.Label18.Location = New System.Drawing.Point(112, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "ครรภ์ที่"
        '
        'PanelError
        '
        Me.PanelError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelError.Controls.Add(Me.Label15)
        Me.PanelError.Controls.Add(Me.Panel7)
        Me.PanelError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.PanelError.Location = New System.Drawing.Point(638, 440)
        Me.PanelError.Name = "PanelError"
        Me.PanelError.Size = New System.Drawing.Size(216, 25)
        Me.PanelError.TabIndex = 790
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(30, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(182, 17)
        Me.Label15.TabIndex = 791
        Me.Label15.Text = "บันทึกข้อมูลไม่ถูกต้องหรือไม่ครบถ้วน"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.LightPink
        Me.Panel7.Location = New System.Drawing.Point(8, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(15, 14)
        Me.Panel7.TabIndex = 791
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(8, 487)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(142, 17)
        Me.Label42.TabIndex = 751
        Me.Label42.Text = "ข้อมูลการฝากครรภ์ (ANC)"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(11, 512)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(843, 108)
        Me.ListView1.TabIndex = 750
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ListView2
        '
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(11, 150)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(184, 284)
        Me.ListView2.TabIndex = 753
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 133)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(95, 17)
        Me.Label19.TabIndex = 754
        Me.Label19.Text = "ข้อมูลการตั้งครรภ์"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(148, 487)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 17)
        Me.Label20.TabIndex = 690
        Me.Label20.Text = "Label23"
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(201, 440)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 884
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button5.Image = My.Resources.Resources.a_lab1
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(864, 275)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(135, 36)
        Me.Button5.TabIndex = 888
        Me.Button5.Text = " ประวัติการ Lab"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button5, "ประวัติการใช้ยา")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'cmdNewbornError
        '
        Me.cmdNewbornError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewbornError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdNewbornError.Image = My.Resources.Resources.a_error2
        Me.cmdNewbornError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewbornError.Location = New System.Drawing.Point(864, 584)
        Me.cmdNewbornError.Name = "cmdNewbornError"
        Me.cmdNewbornError.Size = New System.Drawing.Size(135, 36)
        Me.cmdNewbornError.TabIndex = 887
        Me.cmdNewbornError.Text = "ข้อมูล NEWBORN"
        Me.cmdNewbornError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdNewbornError, "ข้อมูลที่ไม่ผ่านการตรวจสอบ (NEWBORN)")
        Me.cmdNewbornError.UseVisualStyleBackColor = True
        '
        'cmdLABORerror
        '
        Me.cmdLABORerror.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORerror.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLABORerror.Image = My.Resources.Resources.a_error2
        Me.cmdLABORerror.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLABORerror.Location = New System.Drawing.Point(864, 546)
        Me.cmdLABORerror.Name = "cmdLABORerror"
        Me.cmdLABORerror.Size = New System.Drawing.Size(135, 36)
        Me.cmdLABORerror.TabIndex = 886
        Me.cmdLABORerror.Text = "  ข้อมูล LABOR  "
        Me.cmdLABORerror.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdLABORerror, "ข้อมูลที่ไม่ผ่านการตรวจสอบ (LABOR)")
        Me.cmdLABORerror.UseVisualStyleBackColor = True
        '
        'cmdANCerror
        '
        Me.cmdANCerror.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdANCerror.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdANCerror.Image = My.Resources.Resources.a_error2
        Me.cmdANCerror.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdANCerror.Location = New System.Drawing.Point(864, 506)
        Me.cmdANCerror.Name = "cmdANCerror"
        Me.cmdANCerror.Size = New System.Drawing.Size(135, 36)
        Me.cmdANCerror.TabIndex = 885
        Me.cmdANCerror.Text = "   ข้อมูล ANC  "
        Me.cmdANCerror.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdANCerror, "ข้อมูลที่ไม่ผ่านการตรวจสอบ (ANC)")
        Me.cmdANCerror.UseVisualStyleBackColor = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(864, 359)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(135, 36)
        Me.cmdDataError.TabIndex = 800
        Me.cmdDataError.Text = "ข้อมูล PRENATAL"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDataError, "ข้อมูลที่ไม่ผ่านการตรวจสอบ (PRENATAL)")
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button4.Image = My.Resources.Resources.a_calculator
        Me.Button4.Location = New System.Drawing.Point(708, 471)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(146, 35)
        Me.Button4.TabIndex = 998
        Me.Button4.Text = "คำนวณอายุครรภ์ใหม่"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button4, "คำนวณอายุครรภ์ใหม่")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOnline.Location = New System.Drawing.Point(864, 317)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(135, 36)
        Me.cmdOnline.TabIndex = 982
        Me.cmdOnline.Text = "ข้อมูลใน MyData"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'cmdLABOR
        '
        Me.cmdLABOR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABOR.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLABOR.Image = My.Resources.Resources.a_baby1
        Me.cmdLABOR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLABOR.Location = New System.Drawing.Point(864, 233)
        Me.cmdLABOR.Name = "cmdLABOR"
        Me.cmdLABOR.Size = New System.Drawing.Size(135, 36)
        Me.cmdLABOR.TabIndex = 792
        Me.cmdLABOR.Text = " บันทึกการคลอด "
        Me.cmdLABOR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLABOR.UseVisualStyleBackColor = True
        '
        'cmdPRENATAL
        '
        Me.cmdPRENATAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPRENATAL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPRENATAL.Image = My.Resources.Resources.a_pregnant
        Me.cmdPRENATAL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPRENATAL.Location = New System.Drawing.Point(864, 151)
        Me.cmdPRENATAL.Name = "cmdPRENATAL"
        Me.cmdPRENATAL.Size = New System.Drawing.Size(135, 36)
        Me.cmdPRENATAL.TabIndex = 791
        Me.cmdPRENATAL.Text = "รายชื่อหญิงตั้งครรภ์"
        Me.cmdPRENATAL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPRENATAL.UseVisualStyleBackColor = True
        '
        'cmdAnc
        '
        Me.cmdAnc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnc.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAnc.Image = My.Resources.Resources.a_opd2
        Me.cmdAnc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAnc.Location = New System.Drawing.Point(864, 191)
        Me.cmdAnc.Name = "cmdAnc"
        Me.cmdAnc.Size = New System.Drawing.Size(135, 36)
        Me.cmdAnc.TabIndex = 752
        Me.cmdAnc.Text = "   บันทึก ANC "
        Me.cmdAnc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAnc.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(883, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 747
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(883, 13)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 746
        Me.PictureBox2.TabStop = False
        '
        'frmANC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 632)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.cmdNewbornError)
        Me.Controls.Add(Me.cmdLABORerror)
        Me.Controls.Add(Me.cmdANCerror)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.cmdLABOR)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.cmdPRENATAL)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.cmdAnc)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelError)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmANC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการตั้งครรภ์และฝากครรภ์"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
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
        Me.PanelError.ResumeLayout(False)
        Me.PanelError.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
