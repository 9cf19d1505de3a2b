<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueueLAB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueueLAB))
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdDtx = New System.Windows.Forms.Button()
        Me.cboLabResult = New System.Windows.Forms.ComboBox()
        Me.txtLAB = New System.Windows.Forms.Label()
        Me.txtLABCODE = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblLabPrice = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtLABPAY = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cmdLabSearch = New System.Windows.Forms.Button()
        Me.txtLABRESULT = New System.Windows.Forms.TextBox()
        Me.lblLABUNIT = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdOtherAdd = New System.Windows.Forms.Button()
        Me.checkLabAll = New System.Windows.Forms.CheckBox()
        Me.txtProviderLab = New System.Windows.Forms.TextBox()
        Me.cboProviderLab = New System.Windows.Forms.ComboBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.cmdLableLab = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkNoName = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(809, 141)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 897
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(716, 141)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 896
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 180)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(838, 289)
        Me.ListView1.TabIndex = 895
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.cmdDtx)
        Me.GroupBox2.Controls.Add(Me.cboLabResult)
        Me.GroupBox2.Controls.Add(Me.txtLAB)
        Me.GroupBox2.Controls.Add(Me.txtLABCODE)
        Me.GroupBox2.Controls.Add(Me.Label75)
        Me.GroupBox2.Controls.Add(Me.lblLabPrice)
        Me.GroupBox2.Controls.Add(Me.Label76)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.txtLABPAY)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.cmdLabSearch)
        Me.GroupBox2.Controls.Add(Me.txtLABRESULT)
        Me.GroupBox2.Controls.Add(Me.lblLABUNIT)
        Me.GroupBox2.Controls.Add(Me.Label59)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(838, 123)
        Me.GroupBox2.TabIndex = 894
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายละเอียดการรับบริการ"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Tomato
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(374, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 28)
        Me.Button2.TabIndex = 893
        Me.Button2.Text = "DTX ไม่อดอาหาร"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'cmdDtx
        '
        Me.cmdDtx.BackColor = System.Drawing.Color.SeaGreen
        Me.cmdDtx.ForeColor = System.Drawing.Color.White
        Me.cmdDtx.Location = New System.Drawing.Point(258, 19)
        Me.cmdDtx.Name = "cmdDtx"
        Me.cmdDtx.Size = New System.Drawing.Size(110, 28)
        Me.cmdDtx.TabIndex = 892
        Me.cmdDtx.Text = "DTX อดอาหาร"
        Me.cmdDtx.UseVisualStyleBackColor = False
        '
        'cboLabResult
        '
        Me.cboLabResult.FormattingEnabled = True
        Me.cboLabResult.Location = New System.Drawing.Point(545, 77)
        Me.cboLabResult.Name = "cboLabResult"
        Me.cboLabResult.Size = New System.Drawing.Size(164, 25)
        Me.cboLabResult.TabIndex = 891
        '
        'txtLAB
        '
        Me.txtLAB.BackColor = System.Drawing.Color.White
        Me.txtLAB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLAB.Location = New System.Drawing.Point(258, 50)
        Me.txtLAB.Name = "txtLAB"
        Me.txtLAB.Size = New System.Drawing.Size(451, 23)
        Me.txtLAB.TabIndex = 890
        Me.txtLAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLABCODE
        '
        Me.txtLABCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLABCODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLABCODE.Location = New System.Drawing.Point(159, 50)
        Me.txtLABCODE.Name = "txtLABCODE"
        Me.txtLABCODE.Size = New System.Drawing.Size(90, 23)
        Me.txtLABCODE.TabIndex = 889
        Me.txtLABCODE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(618, 19)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(29, 17)
        Me.Label75.TabIndex = 856
        Me.Label75.Text = "บาท"
        Me.Label75.Visible = False
        '
        'lblLabPrice
        '
        Me.lblLabPrice.BackColor = System.Drawing.Color.White
        Me.lblLabPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabPrice.Location = New System.Drawing.Point(159, 76)
        Me.lblLabPrice.Name = "lblLabPrice"
        Me.lblLabPrice.Size = New System.Drawing.Size(90, 23)
        Me.lblLabPrice.TabIndex = 888
        Me.lblLabPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(495, 20)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(47, 17)
        Me.Label76.TabIndex = 855
        Me.Label76.Text = "จ่ายเพิ่ม"
        Me.Label76.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(255, 81)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 17)
        Me.Label53.TabIndex = 887
        Me.Label53.Text = "บาท"
        '
        'txtLABPAY
        '
        Me.txtLABPAY.Location = New System.Drawing.Point(542, 16)
        Me.txtLABPAY.Name = "txtLABPAY"
        Me.txtLABPAY.Size = New System.Drawing.Size(74, 25)
        Me.txtLABPAY.TabIndex = 854
        Me.txtLABPAY.Text = "0.00"
        Me.txtLABPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABPAY.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(102, 80)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 17)
        Me.Label57.TabIndex = 886
        Me.Label57.Text = "ค่าบริการ"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(159, 21)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 884
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(83, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 885
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(16, 53)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(140, 17)
        Me.Label41.TabIndex = 863
        Me.Label41.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'cmdLabSearch
        '
        Me.cmdLabSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLabSearch.Image = My.Resources.Resources.a_search
        Me.cmdLabSearch.Location = New System.Drawing.Point(715, 48)
        Me.cmdLabSearch.Name = "cmdLabSearch"
        Me.cmdLabSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdLabSearch.TabIndex = 862
        Me.cmdLabSearch.UseVisualStyleBackColor = True
        '
        'txtLABRESULT
        '
        Me.txtLABRESULT.Location = New System.Drawing.Point(545, 77)
        Me.txtLABRESULT.Name = "txtLABRESULT"
        Me.txtLABRESULT.Size = New System.Drawing.Size(74, 25)
        Me.txtLABRESULT.TabIndex = 858
        Me.txtLABRESULT.Text = "0.00"
        Me.txtLABRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLABUNIT
        '
        Me.lblLABUNIT.AutoSize = True
        Me.lblLABUNIT.Location = New System.Drawing.Point(625, 80)
        Me.lblLABUNIT.Name = "lblLABUNIT"
        Me.lblLABUNIT.Size = New System.Drawing.Size(37, 17)
        Me.lblLABUNIT.TabIndex = 860
        Me.lblLABUNIT.Text = "หน่วย"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(479, 80)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 17)
        Me.Label59.TabIndex = 859
        Me.Label59.Text = "ผลการตรวจ"
        '
        'cmdOtherAdd
        '
        Me.cmdOtherAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdOtherAdd.Image = My.Resources.Resources.a_add
        Me.cmdOtherAdd.Location = New System.Drawing.Point(763, 141)
        Me.cmdOtherAdd.Name = "cmdOtherAdd"
        Me.cmdOtherAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdOtherAdd.TabIndex = 898
        Me.cmdOtherAdd.UseVisualStyleBackColor = True
        '
        'checkLabAll
        '
        Me.checkLabAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.checkLabAll.AutoSize = True
        Me.checkLabAll.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.checkLabAll.Location = New System.Drawing.Point(12, 477)
        Me.checkLabAll.Name = "checkLabAll"
        Me.checkLabAll.Size = New System.Drawing.Size(87, 21)
        Me.checkLabAll.TabIndex = 945
        Me.checkLabAll.Text = "พิมพ์ทั้งหมด"
        Me.checkLabAll.UseVisualStyleBackColor = True
        '
        'txtProviderLab
        '
        Me.txtProviderLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtProviderLab.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtProviderLab.Location = New System.Drawing.Point(345, 475)
        Me.txtProviderLab.Name = "txtProviderLab"
        Me.txtProviderLab.Size = New System.Drawing.Size(90, 25)
        Me.txtProviderLab.TabIndex = 942
        Me.txtProviderLab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboProviderLab
        '
        Me.cboProviderLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboProviderLab.DropDownWidth = 316
        Me.cboProviderLab.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboProviderLab.FormattingEnabled = True
        Me.cboProviderLab.Location = New System.Drawing.Point(441, 475)
        Me.cboProviderLab.Name = "cboProviderLab"
        Me.cboProviderLab.Size = New System.Drawing.Size(409, 25)
        Me.cboProviderLab.TabIndex = 943
        '
        'Label96
        '
        Me.Label96.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label96.Location = New System.Drawing.Point(267, 479)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(71, 17)
        Me.Label96.TabIndex = 941
        Me.Label96.Text = "ผู้เก็บตัวอย่าง"
        '
        'cmdLableLab
        '
        Me.cmdLableLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLableLab.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLableLab.Image = My.Resources.Resources.a_print
        Me.cmdLableLab.Location = New System.Drawing.Point(12, 516)
        Me.cmdLableLab.Name = "cmdLableLab"
        Me.cmdLableLab.Size = New System.Drawing.Size(149, 35)
        Me.cmdLableLab.TabIndex = 944
        Me.cmdLableLab.Text = "พิมพ์ฉลาก LAB"
        Me.cmdLableLab.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLableLab.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_save
        Me.Button1.Location = New System.Drawing.Point(701, 516)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 35)
        Me.Button1.TabIndex = 946
        Me.Button1.Text = "บันทึกพิมพ์ฉลาก LAB"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(37, 152)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(114, 17)
        Me.Label25.TabIndex = 948
        Me.Label25.Text = "บันทึกเพื่อรอพิมพ์แล้ว"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.YellowGreen
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.ForeColor = System.Drawing.Color.Crimson
        Me.Panel4.Location = New System.Drawing.Point(16, 152)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(16, 15)
        Me.Panel4.TabIndex = 947
        '
        'chkNoName
        '
        Me.chkNoName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNoName.AutoSize = True
        Me.chkNoName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkNoName.Location = New System.Drawing.Point(98, 477)
        Me.chkNoName.Name = "chkNoName"
        Me.chkNoName.Size = New System.Drawing.Size(79, 21)
        Me.chkNoName.TabIndex = 949
        Me.chkNoName.Text = "ไม่แสดงชื่อ"
        Me.chkNoName.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(191, 477)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(76, 21)
        Me.CheckBox1.TabIndex = 953
        Me.CheckBox1.Text = "พิมพ์ CID"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'frmQueueLAB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 562)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.chkNoName)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.checkLabAll)
        Me.Controls.Add(Me.txtProviderLab)
        Me.Controls.Add(Me.cboProviderLab)
        Me.Controls.Add(Me.Label96)
        Me.Controls.Add(Me.cmdLableLab)
        Me.Controls.Add(Me.cmdOtherAdd)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmQueueLAB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกผลการตรวจทางห้องปฎิบัติการ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLabResult As System.Windows.Forms.ComboBox
    Friend WithEvents txtLAB As System.Windows.Forms.Label
    Friend WithEvents txtLABCODE As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents lblLabPrice As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtLABPAY As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmdLabSearch As System.Windows.Forms.Button
    Friend WithEvents txtLABRESULT As System.Windows.Forms.TextBox
    Friend WithEvents lblLABUNIT As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents cmdOtherAdd As System.Windows.Forms.Button
    Friend WithEvents checkLabAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtProviderLab As System.Windows.Forms.TextBox
    Friend WithEvents cboProviderLab As System.Windows.Forms.ComboBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents cmdLableLab As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkNoName As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDtx As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
