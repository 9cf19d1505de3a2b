<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLABedit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLABedit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNormalValue = New System.Windows.Forms.TextBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.txtHospLabcode = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkSendLab1 = New System.Windows.Forms.CheckBox()
        Me.chkSendLab0 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtLabType = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboLabType = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.txtUNIT = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdOtherDel = New System.Windows.Forms.Button()
        Me.cmdOtherAdd = New System.Windows.Forms.Button()
        Me.txtIndication = New System.Windows.Forms.TextBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.cmdProfile = New System.Windows.Forms.Button()
        Me.optProfile = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtCSMBS = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chk43 = New System.Windows.Forms.CheckBox()
        Me.ChkClaim = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optC0 = New System.Windows.Forms.RadioButton()
        Me.optC5 = New System.Windows.Forms.RadioButton()
        Me.optC4 = New System.Windows.Forms.RadioButton()
        Me.optC3 = New System.Windows.Forms.RadioButton()
        Me.optC2 = New System.Windows.Forms.RadioButton()
        Me.optC1 = New System.Windows.Forms.RadioButton()
        Me.txtPROCEDCODE = New System.Windows.Forms.TextBox()
        Me.txtProcedDesc = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtLABPRICE = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLABCOST = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLABFUCODE = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtNormalValue)
        Me.GroupBox1.Controls.Add(Me.ListView2)
        Me.GroupBox1.Controls.Add(Me.txtHospLabcode)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.chkSendLab1)
        Me.GroupBox1.Controls.Add(Me.chkSendLab0)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.txtLabType)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cboLabType)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.cmdProfile)
        Me.GroupBox1.Controls.Add(Me.optProfile)
        Me.GroupBox1.Controls.Add(Me.optItem)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmdSearch)
        Me.GroupBox1.Controls.Add(Me.txtCSMBS)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chk43)
        Me.GroupBox1.Controls.Add(Me.ChkClaim)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.txtPROCEDCODE)
        Me.GroupBox1.Controls.Add(Me.txtProcedDesc)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtLABPRICE)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLABCOST)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtLABFUCODE)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(901, 616)
        Me.GroupBox1.TabIndex = 863
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดรายการ การตรวจทางห้องปฏิบัติการ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(408, 545)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 17)
        Me.Label16.TabIndex = 928
        Me.Label16.Text = "การตรวจ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(48, 581)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 17)
        Me.Label15.TabIndex = 927
        Me.Label15.Text = "การส่งข้อมูล"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(74, 543)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 17)
        Me.Label14.TabIndex = 905
        Me.Label14.Text = "ค่าปกติ"
        '
        'txtNormalValue
        '
        Me.txtNormalValue.Location = New System.Drawing.Point(122, 540)
        Me.txtNormalValue.Name = "txtNormalValue"
        Me.txtNormalValue.Size = New System.Drawing.Size(268, 25)
        Me.txtNormalValue.TabIndex = 905
        Me.txtNormalValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView2
        '
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(138, 55)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(673, 133)
        Me.ListView2.TabIndex = 903
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'txtHospLabcode
        '
        Me.txtHospLabcode.Location = New System.Drawing.Point(451, 124)
        Me.txtHospLabcode.Name = "txtHospLabcode"
        Me.txtHospLabcode.Size = New System.Drawing.Size(97, 25)
        Me.txtHospLabcode.TabIndex = 926
        Me.txtHospLabcode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(281, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(164, 17)
        Me.Label10.TabIndex = 925
        Me.Label10.Text = "รหัสการตรวจโรงพยาบาลแม่ข่าย"
        '
        'chkSendLab1
        '
        Me.chkSendLab1.AutoSize = True
        Me.chkSendLab1.Location = New System.Drawing.Point(548, 545)
        Me.chkSendLab1.Name = "chkSendLab1"
        Me.chkSendLab1.Size = New System.Drawing.Size(121, 21)
        Me.chkSendLab1.TabIndex = 924
        Me.chkSendLab1.Text = "ส่งโรงพยาบาลตรวจ"
        Me.chkSendLab1.UseVisualStyleBackColor = True
        '
        'chkSendLab0
        '
        Me.chkSendLab0.AutoSize = True
        Me.chkSendLab0.Location = New System.Drawing.Point(470, 545)
        Me.chkSendLab0.Name = "chkSendLab0"
        Me.chkSendLab0.Size = New System.Drawing.Size(68, 21)
        Me.chkSendLab0.TabIndex = 923
        Me.chkSendLab0.Text = "ตรวจเอง"
        Me.chkSendLab0.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.a_cancle
        Me.PictureBox2.Location = New System.Drawing.Point(449, 578)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(33, 25)
        Me.PictureBox2.TabIndex = 922
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.a_check3
        Me.PictureBox1.Location = New System.Drawing.Point(449, 578)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 25)
        Me.PictureBox1.TabIndex = 921
        Me.PictureBox1.TabStop = False
        '
        'txtLabType
        '
        Me.txtLabType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLabType.Location = New System.Drawing.Point(137, 93)
        Me.txtLabType.Name = "txtLabType"
        Me.txtLabType.Size = New System.Drawing.Size(47, 25)
        Me.txtLabType.TabIndex = 920
        Me.txtLabType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(85, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 17)
        Me.Label13.TabIndex = 919
        Me.Label13.Text = "ประเภท"
        '
        'cboLabType
        '
        Me.cboLabType.FormattingEnabled = True
        Me.cboLabType.Location = New System.Drawing.Point(190, 93)
        Me.cboLabType.Name = "cboLabType"
        Me.cboLabType.Size = New System.Drawing.Size(520, 25)
        Me.cboLabType.TabIndex = 918
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.RadioButton1)
        Me.Panel3.Controls.Add(Me.RadioButton2)
        Me.Panel3.Controls.Add(Me.txtUNIT)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.RadioButton3)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Location = New System.Drawing.Point(22, 237)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(856, 297)
        Me.Panel3.TabIndex = 917
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 17)
        Me.Label7.TabIndex = 806
        Me.Label7.Text = "ประเภทผลการตรวจ"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(113, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(161, 21)
        Me.RadioButton1.TabIndex = 805
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ตัวเลข (ทศนิยม 2 ตำแหน่ง)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(113, 56)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(77, 21)
        Me.RadioButton2.TabIndex = 807
        Me.RadioButton2.Text = "กำหนดเอง"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'txtUNIT
        '
        Me.txtUNIT.Location = New System.Drawing.Point(332, 7)
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(76, 25)
        Me.txtUNIT.TabIndex = 858
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(289, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 17)
        Me.Label8.TabIndex = 859
        Me.Label8.Text = "หน่วย"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(113, 32)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(67, 21)
        Me.RadioButton3.TabIndex = 867
        Me.RadioButton3.Text = "ข้อความ"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.ListView1)
        Me.Panel1.Controls.Add(Me.cmdOtherDel)
        Me.Panel1.Controls.Add(Me.cmdOtherAdd)
        Me.Panel1.Controls.Add(Me.txtIndication)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.RadioButton5)
        Me.Panel1.Controls.Add(Me.RadioButton6)
        Me.Panel1.Location = New System.Drawing.Point(103, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(599, 201)
        Me.Panel1.TabIndex = 904
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(242, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(355, 17)
        Me.Label9.TabIndex = 907
        Me.Label9.Text = "(ถ้าเป็นผล Negative Trace Positive ให้เลือกจากรายการนี้แล้วกด +)"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(8, 70)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(581, 120)
        Me.ListView1.TabIndex = 852
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdOtherDel
        '
        Me.cmdOtherDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherDel.Image = My.Resources.Resources.a_minus
        Me.cmdOtherDel.Location = New System.Drawing.Point(548, 33)
        Me.cmdOtherDel.Name = "cmdOtherDel"
        Me.cmdOtherDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherDel.TabIndex = 851
        Me.cmdOtherDel.UseVisualStyleBackColor = True
        '
        'cmdOtherAdd
        '
        Me.cmdOtherAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherAdd.Image = My.Resources.Resources.a_add
        Me.cmdOtherAdd.Location = New System.Drawing.Point(504, 33)
        Me.cmdOtherAdd.Name = "cmdOtherAdd"
        Me.cmdOtherAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherAdd.TabIndex = 850
        Me.cmdOtherAdd.UseVisualStyleBackColor = True
        '
        'txtIndication
        '
        Me.txtIndication.Location = New System.Drawing.Point(8, 38)
        Me.txtIndication.Name = "txtIndication"
        Me.txtIndication.Size = New System.Drawing.Size(491, 25)
        Me.txtIndication.TabIndex = 849
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(157, 8)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(70, 21)
        Me.RadioButton4.TabIndex = 848
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Positive"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(87, 8)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(58, 21)
        Me.RadioButton5.TabIndex = 847
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Trace"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(9, 8)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(78, 21)
        Me.RadioButton6.TabIndex = 846
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Negative"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'cmdProfile
        '
        Me.cmdProfile.Image = My.Resources.Resources.a_add
        Me.cmdProfile.Location = New System.Drawing.Point(294, 63)
        Me.cmdProfile.Name = "cmdProfile"
        Me.cmdProfile.Size = New System.Drawing.Size(45, 25)
        Me.cmdProfile.TabIndex = 916
        Me.cmdProfile.UseVisualStyleBackColor = True
        '
        'optProfile
        '
        Me.optProfile.AutoSize = True
        Me.optProfile.Location = New System.Drawing.Point(215, 65)
        Me.optProfile.Name = "optProfile"
        Me.optProfile.Size = New System.Drawing.Size(73, 21)
        Me.optProfile.TabIndex = 915
        Me.optProfile.TabStop = True
        Me.optProfile.Text = "PROFILE"
        Me.optProfile.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(139, 65)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(55, 21)
        Me.optItem.TabIndex = 914
        Me.optItem.TabStop = True
        Me.optItem.Text = "ITEM"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(98, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 17)
        Me.Label12.TabIndex = 913
        Me.Label12.Text = "ชนิด"
        '
        'cmdSearch
        '
        Me.cmdSearch.Image = My.Resources.Resources.a_search
        Me.cmdSearch.Location = New System.Drawing.Point(219, 124)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(32, 25)
        Me.cmdSearch.TabIndex = 912
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtCSMBS
        '
        Me.txtCSMBS.Location = New System.Drawing.Point(137, 124)
        Me.txtCSMBS.Name = "txtCSMBS"
        Me.txtCSMBS.Size = New System.Drawing.Size(76, 25)
        Me.txtCSMBS.TabIndex = 911
        Me.txtCSMBS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(29, 128)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 17)
        Me.Label11.TabIndex = 910
        Me.Label11.Text = "รหัสกรมบัญชีกลาง"
        '
        'chk43
        '
        Me.chk43.AutoSize = True
        Me.chk43.Location = New System.Drawing.Point(122, 580)
        Me.chk43.Name = "chk43"
        Me.chk43.Size = New System.Drawing.Size(104, 21)
        Me.chk43.TabIndex = 908
        Me.chk43.Text = "ส่งออก 43 แฟ้ม"
        Me.chk43.UseVisualStyleBackColor = True
        '
        'ChkClaim
        '
        Me.ChkClaim.AutoSize = True
        Me.ChkClaim.Location = New System.Drawing.Point(512, 157)
        Me.ChkClaim.Name = "ChkClaim"
        Me.ChkClaim.Size = New System.Drawing.Size(54, 21)
        Me.ChkClaim.TabIndex = 907
        Me.ChkClaim.Text = "เบิกได้"
        Me.ChkClaim.UseVisualStyleBackColor = True
        Me.ChkClaim.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 193)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 906
        Me.Label3.Text = "สี TUBE"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optC0)
        Me.Panel2.Controls.Add(Me.optC5)
        Me.Panel2.Controls.Add(Me.optC4)
        Me.Panel2.Controls.Add(Me.optC3)
        Me.Panel2.Controls.Add(Me.optC2)
        Me.Panel2.Controls.Add(Me.optC1)
        Me.Panel2.Location = New System.Drawing.Point(136, 188)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(632, 37)
        Me.Panel2.TabIndex = 905
        '
        'optC0
        '
        Me.optC0.AutoSize = True
        Me.optC0.Checked = True
        Me.optC0.Location = New System.Drawing.Point(3, 6)
        Me.optC0.Name = "optC0"
        Me.optC0.Size = New System.Drawing.Size(55, 21)
        Me.optC0.TabIndex = 912
        Me.optC0.TabStop = True
        Me.optC0.Text = "ไม่ระบุ"
        Me.optC0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC0.UseVisualStyleBackColor = True
        '
        'optC5
        '
        Me.optC5.AutoSize = True
        Me.optC5.Image = My.Resources.Resources.glay
        Me.optC5.Location = New System.Drawing.Point(275, 4)
        Me.optC5.Name = "optC5"
        Me.optC5.Size = New System.Drawing.Size(36, 21)
        Me.optC5.TabIndex = 911
        Me.optC5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC5.UseVisualStyleBackColor = True
        '
        'optC4
        '
        Me.optC4.AutoSize = True
        Me.optC4.Image = My.Resources.Resources.purple
        Me.optC4.Location = New System.Drawing.Point(218, 4)
        Me.optC4.Name = "optC4"
        Me.optC4.Size = New System.Drawing.Size(36, 21)
        Me.optC4.TabIndex = 910
        Me.optC4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC4.UseVisualStyleBackColor = True
        '
        'optC3
        '
        Me.optC3.AutoSize = True
        Me.optC3.Image = My.Resources.Resources.green
        Me.optC3.Location = New System.Drawing.Point(167, 4)
        Me.optC3.Name = "optC3"
        Me.optC3.Size = New System.Drawing.Size(36, 21)
        Me.optC3.TabIndex = 909
        Me.optC3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC3.UseVisualStyleBackColor = True
        '
        'optC2
        '
        Me.optC2.AutoSize = True
        Me.optC2.Image = My.Resources.Resources.red1
        Me.optC2.Location = New System.Drawing.Point(116, 4)
        Me.optC2.Name = "optC2"
        Me.optC2.Size = New System.Drawing.Size(36, 21)
        Me.optC2.TabIndex = 908
        Me.optC2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC2.UseVisualStyleBackColor = True
        '
        'optC1
        '
        Me.optC1.AutoSize = True
        Me.optC1.Image = My.Resources.Resources.blue
        Me.optC1.Location = New System.Drawing.Point(64, 4)
        Me.optC1.Name = "optC1"
        Me.optC1.Size = New System.Drawing.Size(36, 21)
        Me.optC1.TabIndex = 907
        Me.optC1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optC1.UseVisualStyleBackColor = True
        '
        'txtPROCEDCODE
        '
        Me.txtPROCEDCODE.Location = New System.Drawing.Point(138, 30)
        Me.txtPROCEDCODE.Name = "txtPROCEDCODE"
        Me.txtPROCEDCODE.Size = New System.Drawing.Size(76, 25)
        Me.txtPROCEDCODE.TabIndex = 903
        Me.txtPROCEDCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtProcedDesc
        '
        Me.txtProcedDesc.Location = New System.Drawing.Point(220, 30)
        Me.txtProcedDesc.Name = "txtProcedDesc"
        Me.txtProcedDesc.Size = New System.Drawing.Size(591, 25)
        Me.txtProcedDesc.TabIndex = 901
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(55, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(74, 17)
        Me.Label28.TabIndex = 791
        Me.Label28.Text = "รหัสการตรวจ"
        '
        'txtLABPRICE
        '
        Me.txtLABPRICE.Location = New System.Drawing.Point(138, 155)
        Me.txtLABPRICE.Name = "txtLABPRICE"
        Me.txtLABPRICE.Size = New System.Drawing.Size(76, 25)
        Me.txtLABPRICE.TabIndex = 786
        Me.txtLABPRICE.Text = "0.00"
        Me.txtLABPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 17)
        Me.Label1.TabIndex = 793
        Me.Label1.Text = "ราคาค่าบริการ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 794
        Me.Label2.Text = "บาท"
        '
        'txtLABCOST
        '
        Me.txtLABCOST.Location = New System.Drawing.Point(380, 155)
        Me.txtLABCOST.Name = "txtLABCOST"
        Me.txtLABCOST.Size = New System.Drawing.Size(76, 25)
        Me.txtLABCOST.TabIndex = 787
        Me.txtLABCOST.Text = "0.00"
        Me.txtLABCOST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(283, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 17)
        Me.Label5.TabIndex = 795
        Me.Label5.Text = "ราคาทุนค่าบริการ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(467, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 17)
        Me.Label4.TabIndex = 796
        Me.Label4.Text = "บาท"
        '
        'txtLABFUCODE
        '
        Me.txtLABFUCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLABFUCODE.Location = New System.Drawing.Point(344, 578)
        Me.txtLABFUCODE.Name = "txtLABFUCODE"
        Me.txtLABFUCODE.Size = New System.Drawing.Size(98, 25)
        Me.txtLABFUCODE.TabIndex = 801
        Me.txtLABFUCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(232, 582)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 17)
        Me.Label6.TabIndex = 802
        Me.Label6.Text = "รหัสส่งออก 43 แฟ้ม"
        '
        'chkCancle
        '
        Me.chkCancle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCancle.AutoSize = True
        Me.chkCancle.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCancle.ForeColor = System.Drawing.Color.Crimson
        Me.chkCancle.Location = New System.Drawing.Point(12, 639)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(58, 21)
        Me.chkCancle.TabIndex = 803
        Me.chkCancle.Text = "ยกเลิก"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(803, 634)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 33)
        Me.cmdSave.TabIndex = 864
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmLABedit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(925, 672)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkCancle)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLABedit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "เพิ่ม/แก้ไข รายการการตรวจทางห้องปฎิบัติการ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPROCEDCODE As System.Windows.Forms.TextBox
    Friend WithEvents txtProcedDesc As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLABPRICE As System.Windows.Forms.TextBox
    Friend WithEvents txtUNIT As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtLABCOST As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLABFUCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOtherDel As System.Windows.Forms.Button
    Friend WithEvents cmdOtherAdd As System.Windows.Forms.Button
    Friend WithEvents txtIndication As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optC1 As System.Windows.Forms.RadioButton
    Friend WithEvents optC5 As System.Windows.Forms.RadioButton
    Friend WithEvents optC4 As System.Windows.Forms.RadioButton
    Friend WithEvents optC3 As System.Windows.Forms.RadioButton
    Friend WithEvents optC2 As System.Windows.Forms.RadioButton
    Friend WithEvents optC0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ChkClaim As System.Windows.Forms.CheckBox
    Friend WithEvents txtCSMBS As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk43 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdProfile As System.Windows.Forms.Button
    Friend WithEvents optProfile As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboLabType As System.Windows.Forms.ComboBox
    Friend WithEvents txtLabType As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtHospLabcode As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkSendLab1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendLab0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNormalValue As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
