<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcedPrice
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcedPrice))
        Me.txtProcedDesc = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPROCEDCODE = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSERVICEPRICE = New System.Windows.Forms.TextBox()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSERVICECOST = New System.Windows.Forms.TextBox()
        Me.txtCHARGEITEM = New System.Windows.Forms.MaskedTextBox()
        Me.cboCHARGEITEM = New System.Windows.Forms.ComboBox()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.opt5 = New System.Windows.Forms.RadioButton()
        Me.opt6 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdICD9 = New System.Windows.Forms.Button()
        Me.txtICD9CMdesc = New System.Windows.Forms.TextBox()
        Me.txtICD9CM = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCSMBS = New System.Windows.Forms.TextBox()
        Me.ChkClaim = New System.Windows.Forms.CheckBox()
        Me.picPx = New System.Windows.Forms.PictureBox()
        Me.cmdProced = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdDiagAdd = New System.Windows.Forms.Button()
        Me.opt7 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtProcedDesc
        '
        Me.txtProcedDesc.Location = New System.Drawing.Point(237, 28)
        Me.txtProcedDesc.Name = "txtProcedDesc"
        Me.txtProcedDesc.Size = New System.Drawing.Size(473, 25)
        Me.txtProcedDesc.TabIndex = 2
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(85, 31)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 17)
        Me.Label28.TabIndex = 747
        Me.Label28.Text = "รหัสหัตถการ"
        '
        'txtPROCEDCODE
        '
        Me.txtPROCEDCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROCEDCODE.Location = New System.Drawing.Point(155, 28)
        Me.txtPROCEDCODE.Name = "txtPROCEDCODE"
        Me.txtPROCEDCODE.Size = New System.Drawing.Size(76, 25)
        Me.txtPROCEDCODE.TabIndex = 1
        Me.txtPROCEDCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 229)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1029, 354)
        Me.ListView1.TabIndex = 750
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 17)
        Me.Label1.TabIndex = 751
        Me.Label1.Text = "ราคาค่าบริการ"
        '
        'txtSERVICEPRICE
        '
        Me.txtSERVICEPRICE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSERVICEPRICE.Location = New System.Drawing.Point(155, 84)
        Me.txtSERVICEPRICE.Name = "txtSERVICEPRICE"
        Me.txtSERVICEPRICE.Size = New System.Drawing.Size(76, 25)
        Me.txtSERVICEPRICE.TabIndex = 3
        Me.txtSERVICEPRICE.Text = "0.00"
        Me.txtSERVICEPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView5
        '
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(166, 54)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(714, 261)
        Me.ListView5.TabIndex = 772
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label30.Location = New System.Drawing.Point(12, 598)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 17)
        Me.Label30.TabIndex = 773
        Me.Label30.Text = "จำนวน"
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(664, 615)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 17)
        Me.Label25.TabIndex = 778
        Me.Label25.Text = "ยกเลิก"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.LightPink
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.ForeColor = System.Drawing.Color.Crimson
        Me.Panel4.Location = New System.Drawing.Point(642, 617)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(16, 15)
        Me.Panel4.TabIndex = 777
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(237, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 779
        Me.Label2.Text = "บาท"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(74, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 780
        Me.Label3.Text = "หมวดค่าบริการ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(460, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 17)
        Me.Label4.TabIndex = 783
        Me.Label4.Text = "บาท"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(276, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 17)
        Me.Label5.TabIndex = 781
        Me.Label5.Text = "ราคาทุนค่าบริการ"
        '
        'txtSERVICECOST
        '
        Me.txtSERVICECOST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSERVICECOST.Location = New System.Drawing.Point(373, 84)
        Me.txtSERVICECOST.Name = "txtSERVICECOST"
        Me.txtSERVICECOST.Size = New System.Drawing.Size(76, 25)
        Me.txtSERVICECOST.TabIndex = 4
        Me.txtSERVICECOST.Text = "0.00"
        Me.txtSERVICECOST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(155, 113)
        Me.txtCHARGEITEM.Mask = "00"
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(76, 25)
        Me.txtCHARGEITEM.TabIndex = 5
        Me.txtCHARGEITEM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboCHARGEITEM
        '
        Me.cboCHARGEITEM.DropDownWidth = 500
        Me.cboCHARGEITEM.FormattingEnabled = True
        Me.cboCHARGEITEM.Location = New System.Drawing.Point(237, 113)
        Me.cboCHARGEITEM.Name = "cboCHARGEITEM"
        Me.cboCHARGEITEM.Size = New System.Drawing.Size(512, 25)
        Me.cboCHARGEITEM.TabIndex = 785
        '
        'chkCancle
        '
        Me.chkCancle.AutoSize = True
        Me.chkCancle.Location = New System.Drawing.Point(759, 116)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(58, 21)
        Me.chkCancle.TabIndex = 786
        Me.chkCancle.Text = "ยกเลิก"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(765, 28)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 25)
        Me.TextBox1.TabIndex = 787
        Me.TextBox1.Visible = False
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optAll.Location = New System.Drawing.Point(12, 205)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(115, 21)
        Me.optAll.TabIndex = 789
        Me.optAll.TabStop = True
        Me.optAll.Text = "แสดงข้อมูลทั้งหมด"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt1.Location = New System.Drawing.Point(129, 205)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(67, 21)
        Me.opt1.TabIndex = 790
        Me.opt1.Text = "หัตถการ"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt2.Location = New System.Drawing.Point(204, 205)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(75, 21)
        Me.opt2.TabIndex = 791
        Me.opt2.Text = "ทันตกรรม"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt3.Location = New System.Drawing.Point(291, 205)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(96, 21)
        Me.opt3.TabIndex = 792
        Me.opt3.Text = "กายภาพบำบัด"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AutoSize = True
        Me.opt4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt4.Location = New System.Drawing.Point(396, 205)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(96, 21)
        Me.opt4.TabIndex = 793
        Me.opt4.Text = "แพทย์แผนไทย"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt5.Location = New System.Drawing.Point(502, 205)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(71, 21)
        Me.opt5.TabIndex = 794
        Me.opt5.Text = "รังสีรักษา"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'opt6
        '
        Me.opt6.AutoSize = True
        Me.opt6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt6.Location = New System.Drawing.Point(575, 205)
        Me.opt6.Name = "opt6"
        Me.opt6.Size = New System.Drawing.Size(193, 21)
        Me.opt6.TabIndex = 795
        Me.opt6.Text = "การวินิจฉัยแบบอื่นๆ ที่เป็นหัตถการ"
        Me.opt6.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(664, 597)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(216, 17)
        Me.Label6.TabIndex = 797
        Me.Label6.Text = "การกำหนดราคาทุนและราคาขายไม่สมบูรณ์"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Orange
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.Crimson
        Me.Panel1.Location = New System.Drawing.Point(642, 597)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 15)
        Me.Panel1.TabIndex = 796
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(514, 598)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(122, 25)
        Me.TextBox2.TabIndex = 826
        Me.TextBox2.Visible = False
        '
        'txtFilename
        '
        Me.txtFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFilename.Location = New System.Drawing.Point(231, 598)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(277, 25)
        Me.txtFilename.TabIndex = 980
        Me.txtFilename.Visible = False
        '
        'Timer1
        '
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.cmdICD9)
        Me.GroupBox1.Controls.Add(Me.txtICD9CMdesc)
        Me.GroupBox1.Controls.Add(Me.txtICD9CM)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtCSMBS)
        Me.GroupBox1.Controls.Add(Me.ChkClaim)
        Me.GroupBox1.Controls.Add(Me.txtProcedDesc)
        Me.GroupBox1.Controls.Add(Me.txtPROCEDCODE)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtSERVICEPRICE)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.picPx)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSERVICECOST)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.cboCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.cmdProced)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1029, 158)
        Me.GroupBox1.TabIndex = 981
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดรายการหัตถการ"
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.a_search
        Me.Button3.Location = New System.Drawing.Point(716, 81)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 28)
        Me.Button3.TabIndex = 796
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdICD9
        '
        Me.cmdICD9.Image = My.Resources.Resources.a_search
        Me.cmdICD9.Location = New System.Drawing.Point(716, 52)
        Me.cmdICD9.Name = "cmdICD9"
        Me.cmdICD9.Size = New System.Drawing.Size(32, 28)
        Me.cmdICD9.TabIndex = 795
        Me.cmdICD9.UseVisualStyleBackColor = True
        '
        'txtICD9CMdesc
        '
        Me.txtICD9CMdesc.Location = New System.Drawing.Point(237, 56)
        Me.txtICD9CMdesc.Name = "txtICD9CMdesc"
        Me.txtICD9CMdesc.Size = New System.Drawing.Size(473, 25)
        Me.txtICD9CMdesc.TabIndex = 794
        '
        'txtICD9CM
        '
        Me.txtICD9CM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtICD9CM.Location = New System.Drawing.Point(155, 56)
        Me.txtICD9CM.Name = "txtICD9CM"
        Me.txtICD9CM.Size = New System.Drawing.Size(76, 25)
        Me.txtICD9CM.TabIndex = 792
        Me.txtICD9CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 17)
        Me.Label8.TabIndex = 793
        Me.Label8.Text = "รหัส ICD 9 CM ส่ง E-Claim"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(506, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 17)
        Me.Label7.TabIndex = 791
        Me.Label7.Text = "รหัสกรมบัญชีกลาง"
        '
        'txtCSMBS
        '
        Me.txtCSMBS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCSMBS.Location = New System.Drawing.Point(610, 84)
        Me.txtCSMBS.Name = "txtCSMBS"
        Me.txtCSMBS.Size = New System.Drawing.Size(100, 25)
        Me.txtCSMBS.TabIndex = 790
        Me.txtCSMBS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkClaim
        '
        Me.ChkClaim.AutoSize = True
        Me.ChkClaim.Location = New System.Drawing.Point(759, 92)
        Me.ChkClaim.Name = "ChkClaim"
        Me.ChkClaim.Size = New System.Drawing.Size(54, 21)
        Me.ChkClaim.TabIndex = 789
        Me.ChkClaim.Text = "เบิกได้"
        Me.ChkClaim.UseVisualStyleBackColor = True
        Me.ChkClaim.Visible = False
        '
        'picPx
        '
        Me.picPx.Image = My.Resources.Resources.a_error2
        Me.picPx.Location = New System.Drawing.Point(716, 28)
        Me.picPx.Name = "picPx"
        Me.picPx.Size = New System.Drawing.Size(23, 22)
        Me.picPx.TabIndex = 774
        Me.picPx.TabStop = False
        '
        'cmdProced
        '
        Me.cmdProced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProced.Image = My.Resources.Resources.a_process
        Me.cmdProced.Location = New System.Drawing.Point(882, 21)
        Me.cmdProced.Name = "cmdProced"
        Me.cmdProced.Size = New System.Drawing.Size(135, 42)
        Me.cmdProced.TabIndex = 788
        Me.cmdProced.Text = "สร้างข้อมูล" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "หัตถการใหม่"
        Me.cmdProced.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProced.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(194, 168)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(314, 25)
        Me.txtSearch.TabIndex = 797
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(9, 171)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(178, 17)
        Me.Label17.TabIndex = 796
        Me.Label17.Text = "ใส่รหัสหรือหัตถการที่ต้องการค้นหา"
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearch.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearch.Image = My.Resources.Resources.a_search
        Me.cmdSearch.Location = New System.Drawing.Point(514, 168)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearch.TabIndex = 798
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.Image = My.Resources.Resources.a_import
        Me.Button2.Location = New System.Drawing.Point(970, 592)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 40)
        Me.Button2.TabIndex = 799
        Me.Button2.Text = "นำเข้า"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_export
        Me.Button1.Location = New System.Drawing.Point(893, 592)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 40)
        Me.Button1.TabIndex = 798
        Me.Button1.Text = "ส่งออก"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(907, 190)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(1000, 190)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 8
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdDiagAdd
        '
        Me.cmdDiagAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDiagAdd.Image = My.Resources.Resources.a_add
        Me.cmdDiagAdd.Location = New System.Drawing.Point(953, 190)
        Me.cmdDiagAdd.Name = "cmdDiagAdd"
        Me.cmdDiagAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdDiagAdd.TabIndex = 7
        Me.cmdDiagAdd.UseVisualStyleBackColor = True
        '
        'opt7
        '
        Me.opt7.AutoSize = True
        Me.opt7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.opt7.Location = New System.Drawing.Point(770, 205)
        Me.opt7.Name = "opt7"
        Me.opt7.Size = New System.Drawing.Size(129, 21)
        Me.opt7.TabIndex = 982
        Me.opt7.Text = "อวัยวะเทียม/บำบัดโรค"
        Me.opt7.UseVisualStyleBackColor = True
        '
        'frmProcedPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 644)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.opt7)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.opt6)
        Me.Controls.Add(Me.opt5)
        Me.Controls.Add(Me.opt4)
        Me.Controls.Add(Me.opt3)
        Me.Controls.Add(Me.opt2)
        Me.Controls.Add(Me.opt1)
        Me.Controls.Add(Me.optAll)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdDiagAdd)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmProcedPrice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดราคาหัตถการ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProcedDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPROCEDCODE As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSERVICEPRICE As System.Windows.Forms.TextBox
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdDiagAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents picPx As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSERVICECOST As System.Windows.Forms.TextBox
    Friend WithEvents txtCHARGEITEM As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCHARGEITEM As System.Windows.Forms.ComboBox
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdProced As System.Windows.Forms.Button
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents opt6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkClaim As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCSMBS As System.Windows.Forms.TextBox
    Friend WithEvents cmdICD9 As System.Windows.Forms.Button
    Friend WithEvents txtICD9CMdesc As System.Windows.Forms.TextBox
    Friend WithEvents txtICD9CM As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents opt7 As System.Windows.Forms.RadioButton
End Class
