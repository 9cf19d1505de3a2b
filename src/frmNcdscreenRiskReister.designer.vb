Partial Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the  Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNcdscreenRiskReister))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTELEPHONE = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkFamily = New System.Windows.Forms.CheckBox()
        Me.chkBMI = New System.Windows.Forms.CheckBox()
        Me.chkDM = New System.Windows.Forms.CheckBox()
        Me.chkHT = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtALCOHOL = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optALCOHOL4 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL3 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL2 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL1 = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtSMOKE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSMOKE4 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE3 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE1 = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblDISCHARGE = New System.Windows.Forms.Label()
        Me.txtRisk = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboDischarge = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDDISCHARGE = New System.Windows.Forms.MaskedTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBSLEVEL = New System.Windows.Forms.TextBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.txtDBP_2 = New System.Windows.Forms.TextBox()
        Me.txtSBP_2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDBP_1 = New System.Windows.Forms.TextBox()
        Me.txtSBP_1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.cboBSTEST = New System.Windows.Forms.ComboBox()
        Me.txtBSTEST = New System.Windows.Forms.MaskedTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBMI = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdSearchNCDSCREEN = New System.Windows.Forms.Button()
        Me.chkBEHAV = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTELEPHONE)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtAddress)
        Me.GroupBox1.Controls.Add(Me.Label4)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 162)
        Me.GroupBox1.TabIndex = 880
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดบุคคล"
        '
        'txtTELEPHONE
        '
        Me.txtTELEPHONE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTELEPHONE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTELEPHONE.BackColor = System.Drawing.Color.Ivory
        Me.txtTELEPHONE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTELEPHONE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTELEPHONE.Location = New System.Drawing.Point(127, 129)
        Me.txtTELEPHONE.Name = "txtTELEPHONE"
        Me.txtTELEPHONE.Size = New System.Drawing.Size(275, 18)
        Me.txtTELEPHONE.TabIndex = 691
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(70, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 17)
        Me.Label7.TabIndex = 690
        Me.Label7.Text = "โทรศัพท์"
        '
        'txtAddress
        '
        Me.txtAddress.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAddress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAddress.BackColor = System.Drawing.Color.Ivory
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(127, 103)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(532, 18)
        Me.txtAddress.TabIndex = 689
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(91, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 17)
        Me.Label4.TabIndex = 688
        Me.Label4.Text = "ที่อยู่"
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
        Me.txtAGE.BackColor = System.Drawing.Color.Ivory
        Me.txtAGE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(531, 77)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 18)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.BackColor = System.Drawing.Color.Ivory
        Me.txtBIRTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 77)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 18)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.BackColor = System.Drawing.Color.Ivory
        Me.txtSex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(127, 77)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 18)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(94, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.BackColor = System.Drawing.Color.Ivory
        Me.txtPID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(127, 26)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 18)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(314, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.BackColor = System.Drawing.Color.Ivory
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(343, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 18)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.BackColor = System.Drawing.Color.Ivory
        Me.txtHN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 26)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 18)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.BackColor = System.Drawing.Color.Ivory
        Me.txtLName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 52)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 18)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.BackColor = System.Drawing.Color.Ivory
        Me.txtCID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 52)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 18)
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
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(719, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(121, 145)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 881
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkBEHAV)
        Me.GroupBox2.Controls.Add(Me.cmdSearchNCDSCREEN)
        Me.GroupBox2.Controls.Add(Me.chkFamily)
        Me.GroupBox2.Controls.Add(Me.chkBMI)
        Me.GroupBox2.Controls.Add(Me.chkDM)
        Me.GroupBox2.Controls.Add(Me.chkHT)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtALCOHOL)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtSMOKE)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.lblDISCHARGE)
        Me.GroupBox2.Controls.Add(Me.txtRisk)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.cboDischarge)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.txtDDISCHARGE)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtBSLEVEL)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.txtDBP_2)
        Me.GroupBox2.Controls.Add(Me.txtSBP_2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtDBP_1)
        Me.GroupBox2.Controls.Add(Me.txtSBP_1)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.cboBSTEST)
        Me.GroupBox2.Controls.Add(Me.txtBSTEST)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtBMI)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 189)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(700, 421)
        Me.GroupBox2.TabIndex = 891
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "มีประวัติญาติสายตรง"
        '
        'chkFamily
        '
        Me.chkFamily.AutoSize = True
        Me.chkFamily.Location = New System.Drawing.Point(434, 243)
        Me.chkFamily.Name = "chkFamily"
        Me.chkFamily.Size = New System.Drawing.Size(126, 21)
        Me.chkFamily.TabIndex = 1079
        Me.chkFamily.Text = "มีประวัติญาติสายตรง"
        Me.chkFamily.UseVisualStyleBackColor = True
        '
        'chkBMI
        '
        Me.chkBMI.AutoSize = True
        Me.chkBMI.Location = New System.Drawing.Point(334, 243)
        Me.chkBMI.Name = "chkBMI"
        Me.chkBMI.Size = New System.Drawing.Size(80, 21)
        Me.chkBMI.TabIndex = 1078
        Me.chkBMI.Text = "BMI > 25"
        Me.chkBMI.UseVisualStyleBackColor = True
        '
        'chkDM
        '
        Me.chkDM.AutoSize = True
        Me.chkDM.Location = New System.Drawing.Point(162, 243)
        Me.chkDM.Name = "chkDM"
        Me.chkDM.Size = New System.Drawing.Size(72, 21)
        Me.chkDM.TabIndex = 1077
        Me.chkDM.Text = "Pre-DM"
        Me.chkDM.UseVisualStyleBackColor = True
        '
        'chkHT
        '
        Me.chkHT.AutoSize = True
        Me.chkHT.Location = New System.Drawing.Point(248, 243)
        Me.chkHT.Name = "chkHT"
        Me.chkHT.Size = New System.Drawing.Size(67, 21)
        Me.chkHT.TabIndex = 1076
        Me.chkHT.Text = "Pre-HT"
        Me.chkHT.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(45, 245)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(109, 17)
        Me.Label32.TabIndex = 1075
        Me.Label32.Text = "เหตุผลการลงทะเบียน"
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALCOHOL.HidePromptOnLeave = True
        Me.txtALCOHOL.Location = New System.Drawing.Point(162, 213)
        Me.txtALCOHOL.Mask = "0"
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(29, 25)
        Me.txtALCOHOL.TabIndex = 1070
        Me.txtALCOHOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALCOHOL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optALCOHOL4)
        Me.Panel2.Controls.Add(Me.optALCOHOL3)
        Me.Panel2.Controls.Add(Me.optALCOHOL2)
        Me.Panel2.Controls.Add(Me.optALCOHOL1)
        Me.Panel2.Location = New System.Drawing.Point(197, 212)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(491, 26)
        Me.Panel2.TabIndex = 1074
        '
        'optALCOHOL4
        '
        Me.optALCOHOL4.AutoSize = True
        Me.optALCOHOL4.Location = New System.Drawing.Point(387, 1)
        Me.optALCOHOL4.Name = "optALCOHOL4"
        Me.optALCOHOL4.Size = New System.Drawing.Size(94, 21)
        Me.optALCOHOL4.TabIndex = 716
        Me.optALCOHOL4.TabStop = True
        Me.optALCOHOL4.Text = "4 = ดื่มประจำ"
        Me.optALCOHOL4.UseVisualStyleBackColor = True
        '
        'optALCOHOL3
        '
        Me.optALCOHOL3.AutoSize = True
        Me.optALCOHOL3.Location = New System.Drawing.Point(245, 2)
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
        Me.optALCOHOL2.Location = New System.Drawing.Point(118, 2)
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
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(21, 217)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(133, 17)
        Me.Label29.TabIndex = 1073
        Me.Label29.Text = "ประวัติการดื่มแอลกอฮอลล์"
        '
        'txtSMOKE
        '
        Me.txtSMOKE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE.HidePromptOnLeave = True
        Me.txtSMOKE.Location = New System.Drawing.Point(162, 183)
        Me.txtSMOKE.Mask = "0"
        Me.txtSMOKE.Name = "txtSMOKE"
        Me.txtSMOKE.Size = New System.Drawing.Size(29, 25)
        Me.txtSMOKE.TabIndex = 1069
        Me.txtSMOKE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optSMOKE4)
        Me.Panel1.Controls.Add(Me.optSMOKE3)
        Me.Panel1.Controls.Add(Me.optSMOKE2)
        Me.Panel1.Controls.Add(Me.optSMOKE1)
        Me.Panel1.Location = New System.Drawing.Point(197, 185)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(491, 25)
        Me.Panel1.TabIndex = 1072
        '
        'optSMOKE4
        '
        Me.optSMOKE4.AutoSize = True
        Me.optSMOKE4.Location = New System.Drawing.Point(387, 2)
        Me.optSMOKE4.Name = "optSMOKE4"
        Me.optSMOKE4.Size = New System.Drawing.Size(94, 21)
        Me.optSMOKE4.TabIndex = 715
        Me.optSMOKE4.TabStop = True
        Me.optSMOKE4.Text = "4 = สูบประจำ"
        Me.optSMOKE4.UseVisualStyleBackColor = True
        '
        'optSMOKE3
        '
        Me.optSMOKE3.AutoSize = True
        Me.optSMOKE3.Location = New System.Drawing.Point(245, 2)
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
        Me.optSMOKE2.Location = New System.Drawing.Point(118, 2)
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
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(62, 187)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(92, 17)
        Me.Label30.TabIndex = 1071
        Me.Label30.Text = "ประวัติการสูบบุหรี่"
        '
        'lblDISCHARGE
        '
        Me.lblDISCHARGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDISCHARGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDISCHARGE.Location = New System.Drawing.Point(162, 331)
        Me.lblDISCHARGE.Name = "lblDISCHARGE"
        Me.lblDISCHARGE.Size = New System.Drawing.Size(45, 25)
        Me.lblDISCHARGE.TabIndex = 1068
        Me.lblDISCHARGE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRisk
        '
        Me.txtRisk.Location = New System.Drawing.Point(162, 361)
        Me.txtRisk.Multiline = True
        Me.txtRisk.Name = "txtRisk"
        Me.txtRisk.Size = New System.Drawing.Size(464, 47)
        Me.txtRisk.TabIndex = 894
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(125, 365)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 17)
        Me.Label28.TabIndex = 893
        Me.Label28.Text = "อื่นๆ"
        '
        'cboDischarge
        '
        Me.cboDischarge.DropDownWidth = 105
        Me.cboDischarge.FormattingEnabled = True
        Me.cboDischarge.Items.AddRange(New Object() {"", "1 : เป็นโรค", "2 : ควบคุมได้", "3 : อื่นๆ"})
        Me.cboDischarge.Location = New System.Drawing.Point(212, 332)
        Me.cboDischarge.Name = "cboDischarge"
        Me.cboDischarge.Size = New System.Drawing.Size(105, 25)
        Me.cboDischarge.TabIndex = 1067
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(54, 335)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 17)
        Me.Label22.TabIndex = 1066
        Me.Label22.Text = "สาเหตุการจำหน่าย"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(256, 301)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker2.TabIndex = 1065
        '
        'txtDDISCHARGE
        '
        Me.txtDDISCHARGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDDISCHARGE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDDISCHARGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDDISCHARGE.ForeColor = System.Drawing.Color.Black
        Me.txtDDISCHARGE.Location = New System.Drawing.Point(162, 301)
        Me.txtDDISCHARGE.Mask = "00/00/0000"
        Me.txtDDISCHARGE.Name = "txtDDISCHARGE"
        Me.txtDDISCHARGE.Size = New System.Drawing.Size(90, 25)
        Me.txtDDISCHARGE.TabIndex = 1064
        Me.txtDDISCHARGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDDISCHARGE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDDISCHARGE.ValidatingType = GetType(Date)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(82, 305)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 17)
        Me.Label21.TabIndex = 1063
        Me.Label21.Text = "วันที่จำหน่าย"
        '
        'txtBSLEVEL
        '
        Me.txtBSLEVEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBSLEVEL.Location = New System.Drawing.Point(162, 123)
        Me.txtBSLEVEL.MaxLength = 5
        Me.txtBSLEVEL.Name = "txtBSLEVEL"
        Me.txtBSLEVEL.Size = New System.Drawing.Size(86, 25)
        Me.txtBSLEVEL.TabIndex = 1062
        Me.txtBSLEVEL.Text = "0.00"
        Me.txtBSLEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(162, 271)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(110, 25)
        Me.txtPROVIDER.TabIndex = 1059
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(108, 275)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 17)
        Me.Label20.TabIndex = 1061
        Me.Label20.Text = "ผู้บันทึก"
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(278, 271)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(278, 25)
        Me.cboPROVIDER.TabIndex = 1060
        '
        'txtDBP_2
        '
        Me.txtDBP_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDBP_2.Location = New System.Drawing.Point(590, 93)
        Me.txtDBP_2.MaxLength = 3
        Me.txtDBP_2.Name = "txtDBP_2"
        Me.txtDBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_2.TabIndex = 1052
        Me.txtDBP_2.Text = "0"
        Me.txtDBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_2
        '
        Me.txtSBP_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSBP_2.Location = New System.Drawing.Point(544, 93)
        Me.txtSBP_2.MaxLength = 3
        Me.txtSBP_2.Name = "txtSBP_2"
        Me.txtSBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_2.TabIndex = 1051
        Me.txtSBP_2.Text = "0"
        Me.txtSBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(582, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 17)
        Me.Label2.TabIndex = 1058
        Me.Label2.Text = "/"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(636, 97)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 17)
        Me.Label15.TabIndex = 1057
        Me.Label15.Text = "mmHg"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(424, 97)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 17)
        Me.Label18.TabIndex = 1056
        Me.Label18.Text = "ความดันเลือดครั้งที่ 2"
        '
        'txtDBP_1
        '
        Me.txtDBP_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDBP_1.Location = New System.Drawing.Point(207, 93)
        Me.txtDBP_1.MaxLength = 3
        Me.txtDBP_1.Name = "txtDBP_1"
        Me.txtDBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_1.TabIndex = 1050
        Me.txtDBP_1.Text = "0"
        Me.txtDBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_1
        '
        Me.txtSBP_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSBP_1.Location = New System.Drawing.Point(162, 93)
        Me.txtSBP_1.MaxLength = 3
        Me.txtSBP_1.Name = "txtSBP_1"
        Me.txtSBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_1.TabIndex = 1049
        Me.txtSBP_1.Text = "0"
        Me.txtSBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(199, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 17)
        Me.Label19.TabIndex = 1055
        Me.Label19.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(253, 97)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 1054
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(44, 97)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(110, 17)
        Me.Label34.TabIndex = 1053
        Me.Label34.Text = "ความดันเลือดครั้งที่ 1"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(259, 33)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker1.TabIndex = 1048
        '
        'cboBSTEST
        '
        Me.cboBSTEST.DropDownWidth = 316
        Me.cboBSTEST.FormattingEnabled = True
        Me.cboBSTEST.Location = New System.Drawing.Point(197, 153)
        Me.cboBSTEST.Name = "cboBSTEST"
        Me.cboBSTEST.Size = New System.Drawing.Size(384, 25)
        Me.cboBSTEST.TabIndex = 1047
        '
        'txtBSTEST
        '
        Me.txtBSTEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBSTEST.HidePromptOnLeave = True
        Me.txtBSTEST.Location = New System.Drawing.Point(162, 153)
        Me.txtBSTEST.Mask = "0"
        Me.txtBSTEST.Name = "txtBSTEST"
        Me.txtBSTEST.Size = New System.Drawing.Size(29, 25)
        Me.txtBSTEST.TabIndex = 1045
        Me.txtBSTEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBSTEST.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(19, 157)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(135, 17)
        Me.Label39.TabIndex = 1046
        Me.Label39.Text = "วิธีการตรวจน้ำตาลในเลือด"
        '
        'txtBMI
        '
        Me.txtBMI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBMI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBMI.ForeColor = System.Drawing.Color.Black
        Me.txtBMI.Location = New System.Drawing.Point(451, 63)
        Me.txtBMI.MaxLength = 3
        Me.txtBMI.Name = "txtBMI"
        Me.txtBMI.Size = New System.Drawing.Size(40, 25)
        Me.txtBMI.TabIndex = 1044
        Me.txtBMI.Text = "0"
        Me.txtBMI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(415, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 17)
        Me.Label17.TabIndex = 1043
        Me.Label17.Text = "BMI"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(253, 126)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 17)
        Me.Label16.TabIndex = 1042
        Me.Label16.Text = "mg%"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(53, 127)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 17)
        Me.Label14.TabIndex = 1040
        Me.Label14.Text = "ระดับน้ำตาลในเลือด"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(209, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 17)
        Me.Label23.TabIndex = 1037
        Me.Label23.Text = "Kg"
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWAIST_CM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWAIST_CM.ForeColor = System.Drawing.Color.Black
        Me.txtWAIST_CM.Location = New System.Drawing.Point(590, 63)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 1036
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHEIGHT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHEIGHT.ForeColor = System.Drawing.Color.Black
        Me.txtHEIGHT.Location = New System.Drawing.Point(317, 63)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 1035
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWEIGHT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWEIGHT.ForeColor = System.Drawing.Color.Black
        Me.txtWEIGHT.Location = New System.Drawing.Point(162, 63)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 1034
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(637, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 17)
        Me.Label8.TabIndex = 1031
        Me.Label8.Text = "cm"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(519, 67)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 17)
        Me.Label13.TabIndex = 1030
        Me.Label13.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(363, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 1029
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(271, 67)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 1028
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(109, 67)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 1027
        Me.Label24.Text = "น้ำหนัก"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDATE_SERV.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDATE_SERV.ForeColor = System.Drawing.Color.Black
        Me.txtDATE_SERV.Location = New System.Drawing.Point(162, 33)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 674
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(75, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 17)
        Me.Label9.TabIndex = 673
        Me.Label9.Text = "วันที่ลงทะเบียน"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(718, 573)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(121, 36)
        Me.cmdSave.TabIndex = 892
        Me.cmdSave.Text = "     บันทึก"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_person2
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(719, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 36)
        Me.Button1.TabIndex = 893
        Me.Button1.Text = "รายละเอียดบุคคล"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Image = My.Resources.Resources.a_department21
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(719, 240)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(121, 36)
        Me.Button5.TabIndex = 894
        Me.Button5.Text = "   ผังเครือญาติ"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button5.UseVisualStyleBackColor = True
        '
        'cmdSearchNCDSCREEN
        '
        Me.cmdSearchNCDSCREEN.Image = My.Resources.Resources.a_search
        Me.cmdSearchNCDSCREEN.Location = New System.Drawing.Point(283, 33)
        Me.cmdSearchNCDSCREEN.Name = "cmdSearchNCDSCREEN"
        Me.cmdSearchNCDSCREEN.Size = New System.Drawing.Size(32, 25)
        Me.cmdSearchNCDSCREEN.TabIndex = 896
        Me.cmdSearchNCDSCREEN.UseVisualStyleBackColor = True
        '
        'chkBEHAV
        '
        Me.chkBEHAV.AutoSize = True
        Me.chkBEHAV.Location = New System.Drawing.Point(574, 243)
        Me.chkBEHAV.Name = "chkBEHAV"
        Me.chkBEHAV.Size = New System.Drawing.Size(105, 21)
        Me.chkBEHAV.TabIndex = 1080
        Me.chkBEHAV.Text = "มีพฤติกรรมเสี่ยง"
        Me.chkBEHAV.UseVisualStyleBackColor = True
        '
        'frmNcdscreenRiskReister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 621)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNcdscreenRiskReister"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบการลงทะเบียนเพื่อติดตามกลุ่มเสี่ยงเบาหวาน ความดันฯ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
