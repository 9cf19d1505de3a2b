<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVA_VOLA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVA_VOLA))
        Me.Label42 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.optLeft1 = New System.Windows.Forms.RadioButton
        Me.optLeft0 = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.optRight1 = New System.Windows.Forms.RadioButton
        Me.optRight0 = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optStatus0 = New System.Windows.Forms.RadioButton
        Me.optStatus1 = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtScreen_Left = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtScreen_Right = New System.Windows.Forms.MaskedTextBox
        Me.txtVOLA = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboVHID = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtScreen_Status = New System.Windows.Forms.MaskedTextBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdSearhFromHome = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtAGE = New System.Windows.Forms.TextBox
        Me.txtBIRTH = New System.Windows.Forms.TextBox
        Me.txtSex = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtHN = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCID = New System.Windows.Forms.MaskedTextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(11, 346)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(224, 17)
        Me.Label42.TabIndex = 826
        Me.Label42.Text = "ประวัติการตรวจคัดกรองการมองเห็นโดย อสม."
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 378)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(836, 221)
        Me.ListView1.TabIndex = 825
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(716, 339)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 822
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 602)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 821
        Me.Label2.Text = "จำนวน"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtScreen_Left)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtScreen_Right)
        Me.GroupBox2.Controls.Add(Me.txtVOLA)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboVHID)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtScreen_Status)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(17, 155)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(836, 177)
        Me.GroupBox2.TabIndex = 820
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการตรวจการมองเห็น  (นับนิ้ว 3 เมตร) โดย อสม."
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(123, 78)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(93, 21)
        Me.CheckBox1.TabIndex = 1040
        Me.CheckBox1.Text = "ตรวจแล้วปกติ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optLeft1)
        Me.Panel3.Controls.Add(Me.optLeft0)
        Me.Panel3.Location = New System.Drawing.Point(493, 127)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(219, 34)
        Me.Panel3.TabIndex = 1039
        '
        'optLeft1
        '
        Me.optLeft1.AutoSize = True
        Me.optLeft1.Location = New System.Drawing.Point(5, 9)
        Me.optLeft1.Name = "optLeft1"
        Me.optLeft1.Size = New System.Drawing.Size(69, 21)
        Me.optLeft1.TabIndex = 1034
        Me.optLeft1.TabStop = True
        Me.optLeft1.Text = "1 = เห็น"
        Me.optLeft1.UseVisualStyleBackColor = True
        '
        'optLeft0
        '
        Me.optLeft0.AutoSize = True
        Me.optLeft0.Location = New System.Drawing.Point(82, 9)
        Me.optLeft0.Name = "optLeft0"
        Me.optLeft0.Size = New System.Drawing.Size(81, 21)
        Me.optLeft0.TabIndex = 1035
        Me.optLeft0.TabStop = True
        Me.optLeft0.Text = "0 = ไม่เห็น"
        Me.optLeft0.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optRight1)
        Me.Panel2.Controls.Add(Me.optRight0)
        Me.Panel2.Location = New System.Drawing.Point(178, 127)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(219, 34)
        Me.Panel2.TabIndex = 1038
        '
        'optRight1
        '
        Me.optRight1.AutoSize = True
        Me.optRight1.Location = New System.Drawing.Point(3, 9)
        Me.optRight1.Name = "optRight1"
        Me.optRight1.Size = New System.Drawing.Size(69, 21)
        Me.optRight1.TabIndex = 1030
        Me.optRight1.TabStop = True
        Me.optRight1.Text = "1 = เห็น"
        Me.optRight1.UseVisualStyleBackColor = True
        '
        'optRight0
        '
        Me.optRight0.AutoSize = True
        Me.optRight0.Location = New System.Drawing.Point(90, 7)
        Me.optRight0.Name = "optRight0"
        Me.optRight0.Size = New System.Drawing.Size(81, 21)
        Me.optRight0.TabIndex = 1031
        Me.optRight0.TabStop = True
        Me.optRight0.Text = "0 = ไม่เห็น"
        Me.optRight0.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optStatus0)
        Me.Panel1.Controls.Add(Me.optStatus1)
        Me.Panel1.Location = New System.Drawing.Point(178, 97)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(199, 31)
        Me.Panel1.TabIndex = 1037
        '
        'optStatus0
        '
        Me.optStatus0.AutoSize = True
        Me.optStatus0.Location = New System.Drawing.Point(90, 4)
        Me.optStatus0.Name = "optStatus0"
        Me.optStatus0.Size = New System.Drawing.Size(98, 21)
        Me.optStatus0.TabIndex = 811
        Me.optStatus0.TabStop = True
        Me.optStatus0.Text = "0 = ตรวจไม่ได้"
        Me.optStatus0.UseVisualStyleBackColor = True
        '
        'optStatus1
        '
        Me.optStatus1.AutoSize = True
        Me.optStatus1.Location = New System.Drawing.Point(3, 4)
        Me.optStatus1.Name = "optStatus1"
        Me.optStatus1.Size = New System.Drawing.Size(76, 21)
        Me.optStatus1.TabIndex = 810
        Me.optStatus1.TabStop = True
        Me.optStatus1.Text = "1 = ตรวจ"
        Me.optStatus1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(398, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 17)
        Me.Label14.TabIndex = 1036
        Me.Label14.Text = "ตาซ้าย"
        '
        'txtScreen_Left
        '
        Me.txtScreen_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtScreen_Left.HidePromptOnLeave = True
        Me.txtScreen_Left.Location = New System.Drawing.Point(442, 132)
        Me.txtScreen_Left.Mask = "0"
        Me.txtScreen_Left.Name = "txtScreen_Left"
        Me.txtScreen_Left.Size = New System.Drawing.Size(45, 25)
        Me.txtScreen_Left.TabIndex = 1033
        Me.txtScreen_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtScreen_Left.ValidatingType = GetType(Integer)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(78, 136)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 17)
        Me.Label13.TabIndex = 1032
        Me.Label13.Text = "ตาขวา"
        '
        'txtScreen_Right
        '
        Me.txtScreen_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtScreen_Right.HidePromptOnLeave = True
        Me.txtScreen_Right.Location = New System.Drawing.Point(123, 132)
        Me.txtScreen_Right.Mask = "0"
        Me.txtScreen_Right.Name = "txtScreen_Right"
        Me.txtScreen_Right.Size = New System.Drawing.Size(45, 25)
        Me.txtScreen_Right.TabIndex = 1029
        Me.txtScreen_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtScreen_Right.ValidatingType = GetType(Integer)
        '
        'txtVOLA
        '
        Me.txtVOLA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVOLA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVOLA.Location = New System.Drawing.Point(123, 54)
        Me.txtVOLA.Name = "txtVOLA"
        Me.txtVOLA.Size = New System.Drawing.Size(92, 22)
        Me.txtVOLA.TabIndex = 1028
        Me.txtVOLA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(49, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 17)
        Me.Label7.TabIndex = 1027
        Me.Label7.Text = "อสม. ที่ตรวจ"
        '
        'cboVHID
        '
        Me.cboVHID.FormattingEnabled = True
        Me.cboVHID.Location = New System.Drawing.Point(221, 54)
        Me.cboVHID.Name = "cboVHID"
        Me.cboVHID.Size = New System.Drawing.Size(266, 25)
        Me.cboVHID.TabIndex = 1026
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 17)
        Me.Label4.TabIndex = 812
        Me.Label4.Text = "สถานะการตรวจ"
        '
        'txtScreen_Status
        '
        Me.txtScreen_Status.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtScreen_Status.HidePromptOnLeave = True
        Me.txtScreen_Status.Location = New System.Drawing.Point(123, 100)
        Me.txtScreen_Status.Mask = "0"
        Me.txtScreen_Status.Name = "txtScreen_Status"
        Me.txtScreen_Status.Size = New System.Drawing.Size(45, 25)
        Me.txtScreen_Status.TabIndex = 3
        Me.txtScreen_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtScreen_Status.ValidatingType = GetType(Integer)
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(221, 24)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(15, 25)
        Me.DateTimePicker1.TabIndex = 774
        Me.DateTimePicker1.Visible = False
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(123, 24)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 1
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(63, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 17)
        Me.Label9.TabIndex = 771
        Me.Label9.Text = "วันที่ตรวจ"
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = Global.FenvaTro.My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(809, 339)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 824
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = Global.FenvaTro.My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(867, 19)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 36)
        Me.cmdSearhFromHome.TabIndex = 818
        Me.cmdSearhFromHome.Text = " ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = Global.FenvaTro.My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(763, 339)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 823
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.FenvaTro.My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(750, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 819
        Me.PictureBox1.TabStop = False
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = Global.FenvaTro.My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(867, 61)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 36)
        Me.cmdDetail.TabIndex = 815
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = Global.FenvaTro.My.Resources.Resources.woman
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(750, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 817
        Me.PictureBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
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
        Me.GroupBox1.Location = New System.Drawing.Point(14, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(730, 138)
        Me.GroupBox1.TabIndex = 816
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblAddress.Location = New System.Drawing.Point(92, 111)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(30, 17)
        Me.lblAddress.TabIndex = 888
        Me.lblAddress.Text = "ที่อยู่"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(265, 25)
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
        Me.txtAGE.Location = New System.Drawing.Point(531, 80)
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
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 80)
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
        Me.txtSex.Location = New System.Drawing.Point(127, 80)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 83)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(94, 83)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(313, 55)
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
        Me.txtName.Location = New System.Drawing.Point(343, 51)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 21)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 51)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 51)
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
        Me.Label25.Location = New System.Drawing.Point(412, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'frmVA_VOLA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmVA_VOLA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การตรวจการมองเห็นโดย อสม. (กด F12 หากต้องการบันทึกรายใหม่)"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optStatus0 As System.Windows.Forms.RadioButton
    Friend WithEvents optStatus1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtScreen_Status As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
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
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents optRight0 As System.Windows.Forms.RadioButton
    Friend WithEvents optRight1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtScreen_Right As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtVOLA As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboVHID As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents optLeft0 As System.Windows.Forms.RadioButton
    Friend WithEvents optLeft1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtScreen_Left As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
