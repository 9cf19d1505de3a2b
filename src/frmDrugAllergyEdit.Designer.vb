<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugAllergyEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugAllergyEdit))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.lblINFORMHOSP = New System.Windows.Forms.Label()
        Me.txtINFORMHOSP = New System.Windows.Forms.MaskedTextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtINFORMANT = New System.Windows.Forms.MaskedTextBox()
        Me.cboINFORMANT = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtSYMPTOM = New System.Windows.Forms.MaskedTextBox()
        Me.cboSYMPTOM = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtALEVEL = New System.Windows.Forms.MaskedTextBox()
        Me.cboALEVEL = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtTYPEDX = New System.Windows.Forms.MaskedTextBox()
        Me.cboTYPEDX = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtDRUGALLERGY = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATERECORD = New System.Windows.Forms.MaskedTextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cmdSearchDrugs = New System.Windows.Forms.Button()
        Me.cmdSearchInform = New System.Windows.Forms.Button()
        Me.cmdDelDrug = New System.Windows.Forms.Button()
        Me.cmdAddDrug = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ListView8)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.txtDNAME)
        Me.GroupBox2.Controls.Add(Me.lblINFORMHOSP)
        Me.GroupBox2.Controls.Add(Me.txtINFORMHOSP)
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.txtINFORMANT)
        Me.GroupBox2.Controls.Add(Me.cboINFORMANT)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.txtSYMPTOM)
        Me.GroupBox2.Controls.Add(Me.cboSYMPTOM)
        Me.GroupBox2.Controls.Add(Me.Label52)
        Me.GroupBox2.Controls.Add(Me.txtALEVEL)
        Me.GroupBox2.Controls.Add(Me.cboALEVEL)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.txtTYPEDX)
        Me.GroupBox2.Controls.Add(Me.cboTYPEDX)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.txtDRUGALLERGY)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox2.Controls.Add(Me.txtDATERECORD)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.cmdSearchDrugs)
        Me.GroupBox2.Controls.Add(Me.cmdSearchInform)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(903, 264)
        Me.GroupBox2.TabIndex = 820
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการแพ้ยา"
        '
        'ListView8
        '
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(450, 72)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(359, 165)
        Me.ListView8.TabIndex = 784
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(221, 221)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(135, 25)
        Me.txtPROVIDER.TabIndex = 1002
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(362, 221)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(320, 25)
        Me.cboPROVIDER.TabIndex = 1004
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(155, 224)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 1003
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(408, 53)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(36, 17)
        Me.Label49.TabIndex = 672
        Me.Label49.Text = "ชื่อยา"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(450, 50)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(359, 25)
        Me.txtDNAME.TabIndex = 650
        '
        'lblINFORMHOSP
        '
        Me.lblINFORMHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblINFORMHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblINFORMHOSP.Location = New System.Drawing.Point(291, 192)
        Me.lblINFORMHOSP.Name = "lblINFORMHOSP"
        Me.lblINFORMHOSP.Size = New System.Drawing.Size(352, 24)
        Me.lblINFORMHOSP.TabIndex = 669
        Me.lblINFORMHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtINFORMHOSP
        '
        Me.txtINFORMHOSP.HidePromptOnLeave = True
        Me.txtINFORMHOSP.Location = New System.Drawing.Point(221, 193)
        Me.txtINFORMHOSP.Mask = "00000"
        Me.txtINFORMHOSP.Name = "txtINFORMHOSP"
        Me.txtINFORMHOSP.Size = New System.Drawing.Size(64, 25)
        Me.txtINFORMHOSP.TabIndex = 655
        Me.txtINFORMHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINFORMHOSP.ValidatingType = GetType(Integer)
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(87, 196)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(129, 17)
        Me.Label54.TabIndex = 668
        Me.Label54.Text = "สถานพยาบาลผู้ให้ประวัติ"
        '
        'txtINFORMANT
        '
        Me.txtINFORMANT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINFORMANT.HidePromptOnLeave = True
        Me.txtINFORMANT.Location = New System.Drawing.Point(221, 163)
        Me.txtINFORMANT.Mask = "0"
        Me.txtINFORMANT.Name = "txtINFORMANT"
        Me.txtINFORMANT.Size = New System.Drawing.Size(40, 25)
        Me.txtINFORMANT.TabIndex = 654
        Me.txtINFORMANT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINFORMANT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINFORMANT
        '
        Me.cboINFORMANT.FormattingEnabled = True
        Me.cboINFORMANT.Items.AddRange(New Object() {"", "1 = ผู้ป่วยให้ประวัติเอง", "2 = ผู้ป่วยให้ประวัติจากการให้ข้อมูลของสถานพยาบาลอื่น", "3 = สถานพยาบาลอื่นเป็นผู้ให้ข้อมูล", "4 = สถานพยาบาลแห่งนี้เป็นผู้พบการแพ้ยาเอง"})
        Me.cboINFORMANT.Location = New System.Drawing.Point(269, 164)
        Me.cboINFORMANT.Name = "cboINFORMANT"
        Me.cboINFORMANT.Size = New System.Drawing.Size(540, 25)
        Me.cboINFORMANT.TabIndex = 667
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(110, 167)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(106, 17)
        Me.Label53.TabIndex = 666
        Me.Label53.Text = "ผู้ให้ประวัติการแพ้ยา"
        '
        'txtSYMPTOM
        '
        Me.txtSYMPTOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSYMPTOM.HidePromptOnLeave = True
        Me.txtSYMPTOM.Location = New System.Drawing.Point(221, 134)
        Me.txtSYMPTOM.Mask = "00"
        Me.txtSYMPTOM.Name = "txtSYMPTOM"
        Me.txtSYMPTOM.Size = New System.Drawing.Size(40, 25)
        Me.txtSYMPTOM.TabIndex = 653
        Me.txtSYMPTOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSYMPTOM.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboSYMPTOM
        '
        Me.cboSYMPTOM.FormattingEnabled = True
        Me.cboSYMPTOM.Location = New System.Drawing.Point(270, 135)
        Me.cboSYMPTOM.Name = "cboSYMPTOM"
        Me.cboSYMPTOM.Size = New System.Drawing.Size(539, 25)
        Me.cboSYMPTOM.TabIndex = 665
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(71, 137)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(145, 17)
        Me.Label52.TabIndex = 664
        Me.Label52.Text = "ลักษณะอาการของการแพ้ยา"
        '
        'txtALEVEL
        '
        Me.txtALEVEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALEVEL.HidePromptOnLeave = True
        Me.txtALEVEL.Location = New System.Drawing.Point(221, 105)
        Me.txtALEVEL.Mask = "0"
        Me.txtALEVEL.Name = "txtALEVEL"
        Me.txtALEVEL.Size = New System.Drawing.Size(40, 25)
        Me.txtALEVEL.TabIndex = 652
        Me.txtALEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALEVEL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboALEVEL
        '
        Me.cboALEVEL.FormattingEnabled = True
        Me.cboALEVEL.Location = New System.Drawing.Point(269, 105)
        Me.cboALEVEL.Name = "cboALEVEL"
        Me.cboALEVEL.Size = New System.Drawing.Size(540, 25)
        Me.cboALEVEL.TabIndex = 663
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(60, 108)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(156, 17)
        Me.Label51.TabIndex = 662
        Me.Label51.Text = "ระดับความรุนแรงของการแพ้ยา"
        '
        'txtTYPEDX
        '
        Me.txtTYPEDX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEDX.HidePromptOnLeave = True
        Me.txtTYPEDX.Location = New System.Drawing.Point(221, 77)
        Me.txtTYPEDX.Mask = "0"
        Me.txtTYPEDX.Name = "txtTYPEDX"
        Me.txtTYPEDX.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPEDX.TabIndex = 651
        Me.txtTYPEDX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEDX.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEDX
        '
        Me.cboTYPEDX.FormattingEnabled = True
        Me.cboTYPEDX.Location = New System.Drawing.Point(270, 77)
        Me.cboTYPEDX.Name = "cboTYPEDX"
        Me.cboTYPEDX.Size = New System.Drawing.Size(256, 25)
        Me.cboTYPEDX.TabIndex = 661
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(70, 80)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(146, 17)
        Me.Label50.TabIndex = 660
        Me.Label50.Text = "ประเภทการวินิจฉัยการแพ้ยา"
        '
        'txtDRUGALLERGY
        '
        Me.txtDRUGALLERGY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDRUGALLERGY.HidePromptOnLeave = True
        Me.txtDRUGALLERGY.Location = New System.Drawing.Point(221, 50)
        Me.txtDRUGALLERGY.Mask = "000000000000000000000000"
        Me.txtDRUGALLERGY.Name = "txtDRUGALLERGY"
        Me.txtDRUGALLERGY.Size = New System.Drawing.Size(179, 25)
        Me.txtDRUGALLERGY.TabIndex = 649
        Me.txtDRUGALLERGY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDRUGALLERGY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(314, 22)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker4.TabIndex = 659
        '
        'txtDATERECORD
        '
        Me.txtDATERECORD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATERECORD.Location = New System.Drawing.Point(221, 22)
        Me.txtDATERECORD.Mask = "00/00/0000"
        Me.txtDATERECORD.Name = "txtDATERECORD"
        Me.txtDATERECORD.Size = New System.Drawing.Size(90, 25)
        Me.txtDATERECORD.TabIndex = 648
        Me.txtDATERECORD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATERECORD.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATERECORD.ValidatingType = GetType(Date)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(109, 26)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(107, 17)
        Me.Label48.TabIndex = 657
        Me.Label48.Text = "วันที่บันทึกการแพ้ยา"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(114, 53)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(102, 17)
        Me.Label47.TabIndex = 656
        Me.Label47.Text = "รหัสยาที่มีประวิติแพ้"
        '
        'cmdSearchDrugs
        '
        Me.cmdSearchDrugs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchDrugs.Image = My.Resources.Resources.a_search
        Me.cmdSearchDrugs.Location = New System.Drawing.Point(817, 48)
        Me.cmdSearchDrugs.Name = "cmdSearchDrugs"
        Me.cmdSearchDrugs.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchDrugs.TabIndex = 671
        Me.cmdSearchDrugs.UseVisualStyleBackColor = True
        Me.cmdSearchDrugs.Visible = False
        '
        'cmdSearchInform
        '
        Me.cmdSearchInform.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchInform.Image = My.Resources.Resources.a_search
        Me.cmdSearchInform.Location = New System.Drawing.Point(649, 190)
        Me.cmdSearchInform.Name = "cmdSearchInform"
        Me.cmdSearchInform.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchInform.TabIndex = 670
        Me.cmdSearchInform.UseVisualStyleBackColor = True
        '
        'cmdDelDrug
        '
        Me.cmdDelDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelDrug.Image = My.Resources.Resources.a_minus
        Me.cmdDelDrug.Location = New System.Drawing.Point(875, 285)
        Me.cmdDelDrug.Name = "cmdDelDrug"
        Me.cmdDelDrug.Size = New System.Drawing.Size(41, 33)
        Me.cmdDelDrug.TabIndex = 828
        Me.cmdDelDrug.UseVisualStyleBackColor = True
        '
        'cmdAddDrug
        '
        Me.cmdAddDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddDrug.Image = My.Resources.Resources.a_add
        Me.cmdAddDrug.Location = New System.Drawing.Point(829, 285)
        Me.cmdAddDrug.Name = "cmdAddDrug"
        Me.cmdAddDrug.Size = New System.Drawing.Size(41, 33)
        Me.cmdAddDrug.TabIndex = 827
        Me.cmdAddDrug.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(782, 285)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 826
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(9, 302)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(82, 17)
        Me.Label42.TabIndex = 825
        Me.Label42.Text = "รายการยาที่แพ้"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 321)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(903, 238)
        Me.ListView1.TabIndex = 824
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Timer1
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(103, 302)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 829
        Me.Label2.Text = "จำนวน"
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.Location = New System.Drawing.Point(608, 285)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(168, 33)
        Me.cmdOnline.TabIndex = 830
        Me.cmdOnline.Text = "ดึงข้อมูลจาก MyData"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'frmDrugAllergyEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 571)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdDelDrug)
        Me.Controls.Add(Me.cmdAddDrug)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmDrugAllergyEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกประวัติการแพ้ยา"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents lblINFORMHOSP As System.Windows.Forms.Label
    Friend WithEvents txtINFORMHOSP As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtINFORMANT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboINFORMANT As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtSYMPTOM As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboSYMPTOM As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtALEVEL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboALEVEL As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtTYPEDX As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboTYPEDX As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtDRUGALLERGY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATERECORD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cmdSearchDrugs As System.Windows.Forms.Button
    Friend WithEvents cmdSearchInform As System.Windows.Forms.Button
    Friend WithEvents cmdDelDrug As System.Windows.Forms.Button
    Friend WithEvents cmdAddDrug As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
End Class
