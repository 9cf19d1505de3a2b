Partial Class frmAppointment
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAppointment))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtAPTYPE = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPDxDesc = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPDx = New System.Windows.Forms.TextBox()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.lblAPTYPE = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDrugDoseEdit = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboRemark = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.cmdLabSearch = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdRbID = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdPrintDrug = New System.Windows.Forms.Button()
        Me.cmdDelData = New System.Windows.Forms.Button()
        Me.cmdAddData = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(222, 38)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 774
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(126, 38)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 772
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 17)
        Me.Label9.TabIndex = 771
        Me.Label9.Text = "วันที่นัดหมาย"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(277, 281)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(681, 233)
        Me.ListView1.TabIndex = 781
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'txtAPTYPE
        '
        Me.txtAPTYPE.Location = New System.Drawing.Point(126, 96)
        Me.txtAPTYPE.MaxLength = 3
        Me.txtAPTYPE.Name = "txtAPTYPE"
        Me.txtAPTYPE.Size = New System.Drawing.Size(56, 25)
        Me.txtAPTYPE.TabIndex = 779
        Me.txtAPTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 17)
        Me.Label1.TabIndex = 782
        Me.Label1.Text = "ประเภทกิจกรรมที่นัด"
        '
        'txtPDxDesc
        '
        Me.txtPDxDesc.Location = New System.Drawing.Point(188, 124)
        Me.txtPDxDesc.Name = "txtPDxDesc"
        Me.txtPDxDesc.Size = New System.Drawing.Size(445, 25)
        Me.txtPDxDesc.TabIndex = 787
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(28, 127)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(91, 17)
        Me.Label28.TabIndex = 785
        Me.Label28.Text = "รหัสที่นัดมาตรวจ"
        '
        'txtPDx
        '
        Me.txtPDx.Location = New System.Drawing.Point(126, 124)
        Me.txtPDx.Name = "txtPDx"
        Me.txtPDx.Size = New System.Drawing.Size(56, 25)
        Me.txtPDx.TabIndex = 786
        Me.txtPDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView5
        '
        Me.ListView5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(403, 160)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(534, 220)
        Me.ListView5.TabIndex = 856
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'lblAPTYPE
        '
        Me.lblAPTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAPTYPE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAPTYPE.Location = New System.Drawing.Point(188, 96)
        Me.lblAPTYPE.Name = "lblAPTYPE"
        Me.lblAPTYPE.Size = New System.Drawing.Size(445, 24)
        Me.lblAPTYPE.TabIndex = 857
        Me.lblAPTYPE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDrugDoseEdit
        '
        Me.cmdDrugDoseEdit.Image = My.Resources.Resources.a_edit4
        Me.cmdDrugDoseEdit.Location = New System.Drawing.Point(640, 153)
        Me.cmdDrugDoseEdit.Name = "cmdDrugDoseEdit"
        Me.cmdDrugDoseEdit.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDoseEdit.TabIndex = 863
        Me.ToolTip1.SetToolTip(Me.cmdDrugDoseEdit, "แก้ไขปรับปรุงวิธีการใช้ยา")
        Me.cmdDrugDoseEdit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 17)
        Me.Label2.TabIndex = 861
        Me.Label2.Text = "ข้อแนะนำเพิ่มเติม"
        '
        'cboRemark
        '
        Me.cboRemark.DropDownWidth = 316
        Me.cboRemark.FormattingEnabled = True
        Me.cboRemark.Location = New System.Drawing.Point(126, 155)
        Me.cboRemark.Name = "cboRemark"
        Me.cboRemark.Size = New System.Drawing.Size(507, 25)
        Me.cboRemark.TabIndex = 862
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.cmdDrugDoseEdit)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboRemark)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.txtAPTYPE)
        Me.GroupBox1.Controls.Add(Me.picPdx)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblAPTYPE)
        Me.GroupBox1.Controls.Add(Me.txtPDx)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.cmdLabSearch)
        Me.GroupBox1.Controls.Add(Me.txtPDxDesc)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(277, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(681, 225)
        Me.GroupBox1.TabIndex = 864
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดการนัดหมาย"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button13.ForeColor = System.Drawing.Color.White
        Me.Button13.Location = New System.Drawing.Point(505, 66)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(114, 27)
        Me.Button13.TabIndex = 886
        Me.Button13.Text = "รักษาครั้งต่อไป"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.YellowGreen
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Location = New System.Drawing.Point(441, 66)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 27)
        Me.Button8.TabIndex = 885
        Me.Button8.Text = "+4 Wk"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.YellowGreen
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.Location = New System.Drawing.Point(377, 66)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 27)
        Me.Button7.TabIndex = 884
        Me.Button7.Text = "+1 Wk"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Gold
        Me.Button6.Location = New System.Drawing.Point(316, 66)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(58, 27)
        Me.Button6.TabIndex = 883
        Me.Button6.Text = "4Wk"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Gold
        Me.Button5.Location = New System.Drawing.Point(252, 66)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(58, 27)
        Me.Button5.TabIndex = 882
        Me.Button5.Text = "3Wk"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Gold
        Me.Button4.Location = New System.Drawing.Point(188, 66)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(58, 27)
        Me.Button4.TabIndex = 881
        Me.Button4.Text = "2Wk"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gold
        Me.Button3.Location = New System.Drawing.Point(124, 66)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 27)
        Me.Button3.TabIndex = 880
        Me.Button3.Text = "1 Wk"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(126, 183)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(120, 25)
        Me.txtPROVIDER.TabIndex = 878
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(252, 183)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(302, 25)
        Me.cboPROVIDER.TabIndex = 879
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(60, 186)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(59, 17)
        Me.Label39.TabIndex = 877
        Me.Label39.Text = "ผู้นัดหมาย"
        '
        'picPdx
        '
        Me.picPdx.Image = My.Resources.Resources.a_error2
        Me.picPdx.Location = New System.Drawing.Point(639, 124)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 858
        Me.picPdx.TabStop = False
        '
        'cmdLabSearch
        '
        Me.cmdLabSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLabSearch.Image = My.Resources.Resources.a_search
        Me.cmdLabSearch.Location = New System.Drawing.Point(639, 93)
        Me.cmdLabSearch.Name = "cmdLabSearch"
        Me.cmdLabSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdLabSearch.TabIndex = 855
        Me.cmdLabSearch.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button10.Location = New System.Drawing.Point(367, 248)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(82, 27)
        Me.Button10.TabIndex = 887
        Me.Button10.Text = "Rabies IM"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'cmdRbID
        '
        Me.cmdRbID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdRbID.Location = New System.Drawing.Point(280, 248)
        Me.cmdRbID.Name = "cmdRbID"
        Me.cmdRbID.Size = New System.Drawing.Size(82, 27)
        Me.cmdRbID.TabIndex = 886
        Me.cmdRbID.Text = "Rabies ID"
        Me.cmdRbID.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.Image = My.Resources.Resources.a_print
        Me.Button2.Location = New System.Drawing.Point(738, 520)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(107, 35)
        Me.Button2.TabIndex = 877
        Me.Button2.Text = "พิมพ์ใบนัด"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(916, 242)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 876
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_lab1
        Me.Button1.Location = New System.Drawing.Point(277, 520)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 35)
        Me.Button1.TabIndex = 865
        Me.Button1.Text = "นัดตรวจ LAB"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdPrintDrug
        '
        Me.cmdPrintDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintDrug.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintDrug.Image = My.Resources.Resources.a_print
        Me.cmdPrintDrug.Location = New System.Drawing.Point(851, 520)
        Me.cmdPrintDrug.Name = "cmdPrintDrug"
        Me.cmdPrintDrug.Size = New System.Drawing.Size(107, 35)
        Me.cmdPrintDrug.TabIndex = 859
        Me.cmdPrintDrug.Text = "พิมพ์ฉลากนัด"
        Me.cmdPrintDrug.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintDrug.UseVisualStyleBackColor = True
        '
        'cmdDelData
        '
        Me.cmdDelData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelData.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDelData.Image = My.Resources.Resources.a_minus
        Me.cmdDelData.Location = New System.Drawing.Point(869, 242)
        Me.cmdDelData.Name = "cmdDelData"
        Me.cmdDelData.Size = New System.Drawing.Size(41, 33)
        Me.cmdDelData.TabIndex = 784
        Me.cmdDelData.UseVisualStyleBackColor = True
        '
        'cmdAddData
        '
        Me.cmdAddData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddData.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAddData.Image = My.Resources.Resources.a_add
        Me.cmdAddData.Location = New System.Drawing.Point(822, 242)
        Me.cmdAddData.Name = "cmdAddData"
        Me.cmdAddData.Size = New System.Drawing.Size(41, 33)
        Me.cmdAddData.TabIndex = 783
        Me.cmdAddData.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 26)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(259, 306)
        Me.ListView2.TabIndex = 878
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 886
        Me.Label3.Text = "รายชื่อผู้ที่นัด"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 17)
        Me.Label4.TabIndex = 887
        Me.Label4.Text = "จำนวน"
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(12, 381)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(259, 174)
        Me.ListView3.TabIndex = 888
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 364)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(173, 17)
        Me.Label5.TabIndex = 889
        Me.Label5.Text = "การนัดหมายแยกตามกิจกรรมที่นัด"
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button9.Image = My.Resources.Resources.a_print
        Me.Button9.Location = New System.Drawing.Point(386, 520)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(107, 35)
        Me.Button9.TabIndex = 890
        Me.Button9.Text = "Rabies ID"
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button11.Image = My.Resources.Resources.a_print
        Me.Button11.Location = New System.Drawing.Point(496, 521)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(107, 35)
        Me.Button11.TabIndex = 891
        Me.Button11.Text = "Rabies IM"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button12.Location = New System.Drawing.Point(452, 248)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(82, 27)
        Me.Button12.TabIndex = 888
        Me.Button12.Text = "dT 2 + 3"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'frmAppointment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 568)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.cmdRbID)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListView3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPrintDrug)
        Me.Controls.Add(Me.cmdDelData)
        Me.Controls.Add(Me.cmdAddData)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmAppointment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตารางนัดหมาย"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
