Partial Class frmService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'checkLabAll
        '
        Me.checkLabAll.UseVisualStyleBackColor = True
        '
        'txtProviderLab
        '
        Me.txtProviderLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtProviderLab.Location = New System.Drawing.Point(370, 374)
        Me.txtProviderLab.Name = "txtProviderLab"
        Me.txtProviderLab.Size = New System.Drawing.Size(57, 25)
        Me.txtProviderLab.TabIndex = 776
        Me.txtProviderLab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboProviderLab
        '
        Me.cboProviderLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboProviderLab.DropDownWidth = 316
        Me.cboProviderLab.FormattingEnabled = True
        Me.cboProviderLab.Location = New System.Drawing.Point(433, 374)
        Me.cboProviderLab.Name = "cboProviderLab"
        Me.cboProviderLab.Size = New System.Drawing.Size(231, 25)
        Me.cboProviderLab.TabIndex = 777
        '
        'Label96
        '
        Me.Label96.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(301, 378)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(71, 17)
        Me.Label96.TabIndex = 775
        Me.Label96.Text = "ผู้เก็บตัวอย่าง"
        '
        'cmdLableLab
        '
        Me.cmdLableLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLableLab.Image = My.Resources.Resources.a_print
        Me.cmdLableLab.Location = New System.Drawing.Point(177, 369)
        Me.cmdLableLab.Name = "cmdLableLab"
        Me.cmdLableLab.Size = New System.Drawing.Size(122, 35)
        Me.cmdLableLab.TabIndex = 857
        Me.cmdLableLab.Text = "พิมพ์ฉลาก LAB"
        Me.cmdLableLab.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLableLab.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.a_lab1
        Me.Button5.Location = New System.Drawing.Point(568, 11)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(91, 30)
        Me.Button5.TabIndex = 856
        Me.Button5.Text = "ประวัติ Lab"
        Me.Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button5, "ประวัติการใช้ยา")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ListView11
        '
        Me.ListView11.FullRowSelect = True
        Me.ListView11.Location = New System.Drawing.Point(162, 78)
        Me.ListView11.Name = "ListView11"
        Me.ListView11.Size = New System.Drawing.Size(494, 210)
        Me.ListView11.TabIndex = 787
        Me.ListView11.UseCompatibleStateImageBehavior = False
        '
        'cboLabResult
        '
        Me.cboLabResult.FormattingEnabled = True
        Me.cboLabResult.Location = New System.Drawing.Point(673, 227)
        Me.cboLabResult.Name = "cboLabResult"
        Me.cboLabResult.Size = New System.Drawing.Size(164, 25)
        Me.cboLabResult.TabIndex = 855
        Me.cboLabResult.Visible = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(437, 51)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(29, 17)
        Me.Label75.TabIndex = 853
        Me.Label75.Text = "บาท"
        Me.Label75.Visible = False
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(312, 51)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(47, 17)
        Me.Label76.TabIndex = 852
        Me.Label76.Text = "จ่ายเพิ่ม"
        Me.Label76.Visible = False
        '
        'txtLABPAY
        '
        Me.txtLABPAY.Location = New System.Drawing.Point(365, 47)
        Me.txtLABPAY.Name = "txtLABPAY"
        Me.txtLABPAY.Size = New System.Drawing.Size(66, 25)
        Me.txtLABPAY.TabIndex = 780
        Me.txtLABPAY.Text = "0.00"
        Me.txtLABPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABPAY.Visible = False
        '
        'lblLabPrice
        '
        Me.lblLabPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLabPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabPrice.Location = New System.Drawing.Point(162, 48)
        Me.lblLabPrice.Name = "lblLabPrice"
        Me.lblLabPrice.Size = New System.Drawing.Size(101, 23)
        Me.lblLabPrice.TabIndex = 850
        Me.lblLabPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLabPrice.Visible = False
        '
        'txtLABRESULT
        '
        Me.txtLABRESULT.Location = New System.Drawing.Point(684, 300)
        Me.txtLABRESULT.Name = "txtLABRESULT"
        Me.txtLABRESULT.Size = New System.Drawing.Size(120, 25)
        Me.txtLABRESULT.TabIndex = 784
        Me.txtLABRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABRESULT.Visible = False
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(826, 378)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(29, 17)
        Me.Label65.TabIndex = 795
        Me.Label65.Text = "บาท"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(686, 270)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 17)
        Me.Label59.TabIndex = 785
        Me.Label59.Text = "ผลการตรวจ"
        Me.Label59.Visible = False
        '
        'lblLABUNIT
        '
        Me.lblLABUNIT.AutoSize = True
        Me.lblLABUNIT.Location = New System.Drawing.Point(702, 58)
        Me.lblLABUNIT.Name = "lblLABUNIT"
        Me.lblLABUNIT.Size = New System.Drawing.Size(37, 17)
        Me.lblLABUNIT.TabIndex = 786
        Me.lblLABUNIT.Text = "หน่วย"
        Me.lblLABUNIT.Visible = False
        '
        'txtSumLabPrice
        '
        Me.txtSumLabPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumLabPrice.Location = New System.Drawing.Point(745, 374)
        Me.txtSumLabPrice.Name = "txtSumLabPrice"
        Me.txtSumLabPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumLabPrice.TabIndex = 794
        Me.txtSumLabPrice.Text = "0.00"
        Me.txtSumLabPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumLabPrice.WordWrap = False
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(670, 378)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(72, 17)
        Me.Label66.TabIndex = 793
        Me.Label66.Text = "รวมค่าบริการ"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(267, 51)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 17)
        Me.Label53.TabIndex = 783
        Me.Label53.Text = "บาท"
        Me.Label53.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(105, 51)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 17)
        Me.Label57.TabIndex = 782
        Me.Label57.Text = "ค่าบริการ"
        Me.Label57.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(16, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(140, 17)
        Me.Label41.TabIndex = 780
        Me.Label41.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'txtLAB
        '
        Me.txtLAB.Location = New System.Drawing.Point(224, 48)
        Me.txtLAB.Name = "txtLAB"
        Me.txtLAB.Size = New System.Drawing.Size(387, 25)
        Me.txtLAB.TabIndex = 779
        Me.txtLAB.Visible = False
        '
        'txtLABCODE
        '
        Me.txtLABCODE.Location = New System.Drawing.Point(10, 46)
        Me.txtLABCODE.Name = "txtLABCODE"
        Me.txtLABCODE.Size = New System.Drawing.Size(101, 25)
        Me.txtLABCODE.TabIndex = 778
        Me.txtLABCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLABCODE.Visible = False
        '
        'cmdLabSearch
        '
        Me.cmdLabSearch.Image = My.Resources.Resources.a_search
        Me.cmdLabSearch.Location = New System.Drawing.Point(162, 11)
        Me.cmdLabSearch.Name = "cmdLabSearch"
        Me.cmdLabSearch.Size = New System.Drawing.Size(51, 30)
        Me.cmdLabSearch.TabIndex = 854
        Me.cmdLabSearch.UseVisualStyleBackColor = True
        '
        'cmdLabDel
        '
        Me.cmdLabDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabDel.Image = My.Resources.Resources.a_minus
        Me.cmdLabDel.Location = New System.Drawing.Point(810, 12)
        Me.cmdLabDel.Name = "cmdLabDel"
        Me.cmdLabDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdLabDel.TabIndex = 746
        Me.ToolTip1.SetToolTip(Me.cmdLabDel, "ใช้ลบข้อมูล")
        Me.cmdLabDel.UseVisualStyleBackColor = True
        '
        'cmdLABADD
        '
        Me.cmdLABADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABADD.Image = My.Resources.Resources.a_add
        Me.cmdLABADD.Location = New System.Drawing.Point(764, 12)
        Me.cmdLABADD.Name = "cmdLABADD"
        Me.cmdLABADD.Size = New System.Drawing.Size(40, 31)
        Me.cmdLABADD.TabIndex = 785
        Me.ToolTip1.SetToolTip(Me.cmdLABADD, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdLABADD.UseVisualStyleBackColor = True
        Me.cmdLABADD.Visible = False
        '
        'ListView9
        '
        Me.ListView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView9.CheckBoxes = True
        Me.ListView9.FullRowSelect = True
        Me.ListView9.Location = New System.Drawing.Point(10, 51)
        Me.ListView9.Name = "ListView9"
        Me.ListView9.Size = New System.Drawing.Size(840, 309)
        Me.ListView9.TabIndex = 743
        Me.ListView9.UseCompatibleStateImageBehavior = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cmdOtherSearch)
        Me.TabPage4.Controls.Add(Me.ListView12)
        Me.TabPage4.Controls.Add(Me.Label77)
        Me.TabPage4.Controls.Add(Me.Label78)
        Me.TabPage4.Controls.Add(Me.txtOtherPay)
        Me.TabPage4.Controls.Add(Me.lblOtherPrice)
        Me.TabPage4.Controls.Add(Me.Label58)
        Me.TabPage4.Controls.Add(Me.txtSumOtherPrice)
        Me.TabPage4.Controls.Add(Me.Label67)
        Me.TabPage4.Controls.Add(Me.Label60)
        Me.TabPage4.Controls.Add(Me.Label62)
        Me.TabPage4.Controls.Add(Me.Label64)
        Me.TabPage4.Controls.Add(Me.txtOtherName)
        Me.TabPage4.Controls.Add(Me.txtOther)
        Me.TabPage4.Controls.Add(Me.cmdOtherDel)
        Me.TabPage4.Controls.Add(Me.cmdOtherAdd)
        Me.TabPage4.Controls.Add(Me.ListView10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(860, 418)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ค่าใช้จ่ายเพิ่มเติม (F7)"
        '
        'cmdOtherSearch
        '
        Me.cmdOtherSearch.Image = My.Resources.Resources.a_search
        Me.cmdOtherSearch.Location = New System.Drawing.Point(615, 15)
        Me.cmdOtherSearch.Name = "cmdOtherSearch"
        Me.cmdOtherSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdOtherSearch.TabIndex = 857
        Me.cmdOtherSearch.UseVisualStyleBackColor = True
        '
        'ListView12
        '
        Me.ListView12.FullRowSelect = True
        Me.ListView12.Location = New System.Drawing.Point(116, 39)
        Me.ListView12.Name = "ListView12"
        Me.ListView12.Size = New System.Drawing.Size(493, 247)
        Me.ListView12.TabIndex = 790
        Me.ListView12.UseCompatibleStateImageBehavior = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(355, 47)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(29, 17)
        Me.Label77.TabIndex = 856
        Me.Label77.Text = "บาท"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(232, 46)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(47, 17)
        Me.Label78.TabIndex = 855
        Me.Label78.Text = "จ่ายเพิ่ม"
        '
        'txtOtherPay
        '
        Me.txtOtherPay.Location = New System.Drawing.Point(280, 43)
        Me.txtOtherPay.Name = "txtOtherPay"
        Me.txtOtherPay.Size = New System.Drawing.Size(74, 25)
        Me.txtOtherPay.TabIndex = 854
        Me.txtOtherPay.Text = "0.00"
        Me.txtOtherPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherPrice
        '
        Me.lblOtherPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblOtherPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOtherPrice.Location = New System.Drawing.Point(116, 42)
        Me.lblOtherPrice.Name = "lblOtherPrice"
        Me.lblOtherPrice.Size = New System.Drawing.Size(74, 23)
        Me.lblOtherPrice.TabIndex = 851
        Me.lblOtherPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(817, 384)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 17)
        Me.Label58.TabIndex = 798
        Me.Label58.Text = "บาท"
        '
        'txtSumOtherPrice
        '
        Me.txtSumOtherPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumOtherPrice.Location = New System.Drawing.Point(735, 380)
        Me.txtSumOtherPrice.Name = "txtSumOtherPrice"
        Me.txtSumOtherPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumOtherPrice.TabIndex = 797
        Me.txtSumOtherPrice.Text = "0.00"
        Me.txtSumOtherPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumOtherPrice.WordWrap = False
        '
        'Label67
        '
        Me.Label67.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(660, 384)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(72, 17)
        Me.Label67.TabIndex = 796
        Me.Label67.Text = "รวมค่าบริการ"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(196, 46)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(29, 17)
        Me.Label60.TabIndex = 789
        Me.Label60.Text = "บาท"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(61, 46)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 17)
        Me.Label62.TabIndex = 788
        Me.Label62.Text = "ค่าบริการ"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(24, 18)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(89, 17)
        Me.Label64.TabIndex = 786
        Me.Label64.Text = "ค่าบริการเพิ่มเติม"
        '
        'txtOtherName
        '
        Me.txtOtherName.Location = New System.Drawing.Point(196, 15)
        Me.txtOtherName.Name = "txtOtherName"
        Me.txtOtherName.Size = New System.Drawing.Size(413, 25)
        Me.txtOtherName.TabIndex = 785
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(116, 15)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(74, 25)
        Me.txtOther.TabIndex = 784
        Me.txtOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdOtherDel
        '
        Me.cmdOtherDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherDel.Image = My.Resources.Resources.a_minus
        Me.cmdOtherDel.Location = New System.Drawing.Point(810, 52)
        Me.cmdOtherDel.Name = "cmdOtherDel"
        Me.cmdOtherDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherDel.TabIndex = 749
        Me.ToolTip1.SetToolTip(Me.cmdOtherDel, "ใช้ลบข้อมูล")
        Me.cmdOtherDel.UseVisualStyleBackColor = True
        '
        'cmdOtherAdd
        '
        Me.cmdOtherAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOtherAdd.Image = My.Resources.Resources.a_add
        Me.cmdOtherAdd.Location = New System.Drawing.Point(764, 52)
        Me.cmdOtherAdd.Name = "cmdOtherAdd"
        Me.cmdOtherAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdOtherAdd.TabIndex = 748
        Me.ToolTip1.SetToolTip(Me.cmdOtherAdd, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdOtherAdd.UseVisualStyleBackColor = True
        '
        'ListView10
        '
        Me.ListView10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView10.FullRowSelect = True
        Me.ListView10.Location = New System.Drawing.Point(10, 89)
        Me.ListView10.Name = "ListView10"
        Me.ListView10.Size = New System.Drawing.Size(840, 285)
        Me.ListView10.TabIndex = 747
        Me.ListView10.UseCompatibleStateImageBehavior = False
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.Panel3)
        Me.TabPage7.Controls.Add(Me.Label105)
        Me.TabPage7.Controls.Add(Me.lblClaim)
        Me.TabPage7.Controls.Add(Me.Label104)
        Me.TabPage7.Controls.Add(Me.Panel4)
        Me.TabPage7.Controls.Add(Me.chkDelService)
        Me.TabPage7.Controls.Add(Me.chkDelete)
        Me.TabPage7.Controls.Add(Me.txtINSTYPE_NEW)
        Me.TabPage7.Controls.Add(Me.cboINSTYPE_NEW)
        Me.TabPage7.Controls.Add(Me.Label45)
        Me.TabPage7.Controls.Add(Me.lblSumPayAll)
        Me.TabPage7.Controls.Add(Me.lblSumPriceAll)
        Me.TabPage7.Controls.Add(Me.Label83)
        Me.TabPage7.Controls.Add(Me.txtACTUALPAY)
        Me.TabPage7.Controls.Add(Me.Label84)
        Me.TabPage7.Controls.Add(Me.Label81)
        Me.TabPage7.Controls.Add(Me.Label82)
        Me.TabPage7.Controls.Add(Me.Label79)
        Me.TabPage7.Controls.Add(Me.Label80)
        Me.TabPage7.Controls.Add(Me.PanelReferOut)
        Me.TabPage7.Controls.Add(Me.txtTYPEOUT)
        Me.TabPage7.Controls.Add(Me.cboTYPEOUT)
        Me.TabPage7.Controls.Add(Me.Label68)
        Me.TabPage7.Controls.Add(Me.Label69)
        Me.TabPage7.Controls.Add(Me.cmdObserv)
        Me.TabPage7.Controls.Add(Me.Button12)
        Me.TabPage7.Controls.Add(Me.cmdPrintOther)
        Me.TabPage7.Controls.Add(Me.cmdCHARGE_REFRESH)
        Me.TabPage7.Controls.Add(Me.cmdAppoint)
        Me.TabPage7.Controls.Add(Me.cmdSave)
        Me.TabPage7.Controls.Add(Me.cmdPrintDrug)
        Me.TabPage7.Controls.Add(Me.cmdNewService)
        Me.TabPage7.Controls.Add(Me.cmdPrintMoney)
        Me.TabPage7.Controls.Add(Me.ListView13)
        Me.TabPage7.Location = New System.Drawing.Point(4, 26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(860, 418)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "สรุปผลการบริการ (F8)"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.LightBlue
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Button13)
        Me.Panel3.Controls.Add(Me.Button10)
        Me.Panel3.Controls.Add(Me.Button9)
        Me.Panel3.Controls.Add(Me.Button8)
        Me.Panel3.Controls.Add(Me.Button7)
        Me.Panel3.Controls.Add(Me.Button6)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.cmdMedCer)
        Me.Panel3.Location = New System.Drawing.Point(558, 41)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(154, 313)
        Me.Panel3.TabIndex = 775
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Image = My.Resources.Resources.a_print
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(18, 230)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(118, 35)
        Me.Button13.TabIndex = 825
        Me.Button13.Text = "  พิมพ์ใบเสร็จ"
        Me.Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Image = My.Resources.Resources.a_print
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.Location = New System.Drawing.Point(18, 83)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(118, 35)
        Me.Button10.TabIndex = 824
        Me.Button10.Text = " ใบรับรองแพทย์"
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Image = My.Resources.Resources.a_print
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(19, 45)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(118, 35)
        Me.Button9.TabIndex = 823
        Me.Button9.Text = " ใบตรวจแพทย์"
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = My.Resources.Resources.a_cancle
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(17, 269)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(118, 35)
        Me.Button8.TabIndex = 822
        Me.Button8.Text = "     ปิด"
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Image = My.Resources.Resources.a_print
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(18, 192)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(118, 35)
        Me.Button7.TabIndex = 821
        Me.Button7.Text = "พิมพ์ฉลาก LAB"
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Image = My.Resources.Resources.a_print
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(19, 156)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(118, 35)
        Me.Button6.TabIndex = 820
        Me.Button6.Text = "  พิมพ์ยารวม"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Image = My.Resources.Resources.a_print
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(19, 120)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(118, 35)
        Me.Button4.TabIndex = 819
        Me.Button4.Text = " พิมพ์บัตรผู้ป่วย"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdMedCer
        '
        Me.cmdMedCer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMedCer.Image = My.Resources.Resources.a_print
        Me.cmdMedCer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMedCer.Location = New System.Drawing.Point(18, 8)
        Me.cmdMedCer.Name = "cmdMedCer"
        Me.cmdMedCer.Size = New System.Drawing.Size(118, 35)
        Me.cmdMedCer.TabIndex = 817
        Me.cmdMedCer.Text = " พิมพ์ใบรับรอง"
        Me.cmdMedCer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMedCer.UseVisualStyleBackColor = True
        '
        'Label105
        '
        Me.Label105.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(689, 253)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(29, 17)
        Me.Label105.TabIndex = 826
        Me.Label105.Text = "บาท"
        '
        'lblClaim
        '
        Me.lblClaim.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClaim.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblClaim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClaim.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblClaim.Location = New System.Drawing.Point(601, 248)
        Me.lblClaim.Name = "lblClaim"
        Me.lblClaim.Size = New System.Drawing.Size(86, 24)
        Me.lblClaim.TabIndex = 824
        Me.lblClaim.Text = "0.00"
        Me.lblClaim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label104
        '
        Me.Label104.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(535, 253)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(69, 17)
        Me.Label104.TabIndex = 825
        Me.Label104.Text = "ยอดเรียกเก็บ"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.cmdVercodeSave)
        Me.Panel4.Controls.Add(Me.Label101)
        Me.Panel4.Controls.Add(Me.txtVerCODE)
        Me.Panel4.Location = New System.Drawing.Point(380, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(338, 38)
        Me.Panel4.TabIndex = 823
        '
        'cmdVercodeSave
        '
        Me.cmdVercodeSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVercodeSave.Image = My.Resources.Resources.a_save
        Me.cmdVercodeSave.Location = New System.Drawing.Point(301, 5)
        Me.cmdVercodeSave.Name = "cmdVercodeSave"
        Me.cmdVercodeSave.Size = New System.Drawing.Size(31, 29)
        Me.cmdVercodeSave.TabIndex = 889
        Me.cmdVercodeSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdVercodeSave.UseVisualStyleBackColor = True
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(25, 11)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(79, 17)
        Me.Label101.TabIndex = 822
        Me.Label101.Text = "APPR. CODE"
        '
        'txtVerCODE
        '
        Me.txtVerCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVerCODE.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtVerCODE.Location = New System.Drawing.Point(112, 5)
        Me.txtVerCODE.Name = "txtVerCODE"
        Me.txtVerCODE.Size = New System.Drawing.Size(183, 29)
        Me.txtVerCODE.TabIndex = 774
        Me.txtVerCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkDelService
        '
        Me.chkDelService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDelService.AutoSize = True
        Me.chkDelService.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelService.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelService.Location = New System.Drawing.Point(723, 22)
        Me.chkDelService.Name = "chkDelService"
        Me.chkDelService.Size = New System.Drawing.Size(134, 19)
        Me.chkDelService.TabIndex = 815
        Me.chkDelService.Text = "ยกเลิกข้อมูล Service"
        Me.chkDelService.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(723, 41)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(126, 19)
        Me.chkDelete.TabIndex = 814
        Me.chkDelete.Text = "ยกเลิกข้อมูลทั้งหมด"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(245, 290)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(47, 25)
        Me.txtINSTYPE_NEW.TabIndex = 775
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(297, 290)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(280, 25)
        Me.cboINSTYPE_NEW.TabIndex = 776
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(171, 293)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 17)
        Me.Label45.TabIndex = 774
        Me.Label45.Text = "เลือกใช้สิทธิ"
        '
        'lblSumPayAll
        '
        Me.lblSumPayAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPayAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPayAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPayAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPayAll.Location = New System.Drawing.Point(264, 248)
        Me.lblSumPayAll.Name = "lblSumPayAll"
        Me.lblSumPayAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPayAll.TabIndex = 809
        Me.lblSumPayAll.Text = "0.00"
        Me.lblSumPayAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPriceAll
        '
        Me.lblSumPriceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumPriceAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSumPriceAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSumPriceAll.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSumPriceAll.Location = New System.Drawing.Point(83, 248)
        Me.lblSumPriceAll.Name = "lblSumPriceAll"
        Me.lblSumPriceAll.Size = New System.Drawing.Size(88, 24)
        Me.lblSumPriceAll.TabIndex = 795
        Me.lblSumPriceAll.Text = "0.00"
        Me.lblSumPriceAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(509, 253)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 17)
        Me.Label83.TabIndex = 808
        Me.Label83.Text = "บาท"
        '
        'txtACTUALPAY
        '
        Me.txtACTUALPAY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtACTUALPAY.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtACTUALPAY.Location = New System.Drawing.Point(430, 250)
        Me.txtACTUALPAY.Name = "txtACTUALPAY"
        Me.txtACTUALPAY.Size = New System.Drawing.Size(76, 23)
        Me.txtACTUALPAY.TabIndex = 775
        Me.txtACTUALPAY.Text = "0.00"
        Me.txtACTUALPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtACTUALPAY.WordWrap = False
        '
        'Label84
        '
        Me.Label84.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(385, 253)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(46, 17)
        Me.Label84.TabIndex = 806
        Me.Label84.Text = "จ่ายจริง"
        '
        'Label81
        '
        Me.Label81.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(174, 253)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 17)
        Me.Label81.TabIndex = 804
        Me.Label81.Text = "บาท"
        '
        'Label82
        '
        Me.Label82.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(14, 253)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(72, 17)
        Me.Label82.TabIndex = 802
        Me.Label82.Text = "รวมค่าบริการ"
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(355, 253)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 17)
        Me.Label79.TabIndex = 801
        Me.Label79.Text = "บาท"
        '
        'Label80
        '
        Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(200, 253)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(66, 17)
        Me.Label80.TabIndex = 799
        Me.Label80.Text = "รวมจ่ายเพิ่ม"
        '
        'PanelReferOut
        '
        Me.PanelReferOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelReferOut.Controls.Add(Me.cmdThaiRefer)
        Me.PanelReferOut.Controls.Add(Me.lblREFEROUTHOSP)
        Me.PanelReferOut.Controls.Add(Me.cmdHospDeath)
        Me.PanelReferOut.Controls.Add(Me.cboCAUSEOUT)
        Me.PanelReferOut.Controls.Add(Me.Label86)
        Me.PanelReferOut.Controls.Add(Me.txtCAUSEOUT)
        Me.PanelReferOut.Controls.Add(Me.txtREFEROUTHOSP)
        Me.PanelReferOut.Controls.Add(Me.Label70)
        Me.PanelReferOut.Location = New System.Drawing.Point(73, 347)
        Me.PanelReferOut.Name = "PanelReferOut"
        Me.PanelReferOut.Size = New System.Drawing.Size(643, 63)
        Me.PanelReferOut.TabIndex = 796
        '
        'cmdThaiRefer
        '
        Me.cmdThaiRefer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdThaiRefer.Image = My.Resources.Resources.a_refer
        Me.cmdThaiRefer.Location = New System.Drawing.Point(538, 0)
        Me.cmdThaiRefer.Name = "cmdThaiRefer"
        Me.cmdThaiRefer.Size = New System.Drawing.Size(99, 29)
        Me.cmdThaiRefer.TabIndex = 820
        Me.cmdThaiRefer.Text = "Thai Refer"
        Me.cmdThaiRefer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdThaiRefer.UseVisualStyleBackColor = True
        '
        'lblREFEROUTHOSP
        '
        Me.lblREFEROUTHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblREFEROUTHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREFEROUTHOSP.Location = New System.Drawing.Point(224, 3)
        Me.lblREFEROUTHOSP.Name = "lblREFEROUTHOSP"
        Me.lblREFEROUTHOSP.Size = New System.Drawing.Size(269, 24)
        Me.lblREFEROUTHOSP.TabIndex = 790
        Me.lblREFEROUTHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(499, 2)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 791
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'cboCAUSEOUT
        '
        Me.cboCAUSEOUT.FormattingEnabled = True
        Me.cboCAUSEOUT.Location = New System.Drawing.Point(224, 32)
        Me.cboCAUSEOUT.Name = "cboCAUSEOUT"
        Me.cboCAUSEOUT.Size = New System.Drawing.Size(269, 25)
        Me.cboCAUSEOUT.TabIndex = 794
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(15, 7)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(136, 17)
        Me.Label86.TabIndex = 789
        Me.Label86.Text = "สถานพยาบาลที่ส่งผู้ป่วยไป"
        '
        'txtCAUSEOUT
        '
        Me.txtCAUSEOUT.HidePromptOnLeave = True
        Me.txtCAUSEOUT.Location = New System.Drawing.Point(173, 32)
        Me.txtCAUSEOUT.Mask = "0"
        Me.txtCAUSEOUT.Name = "txtCAUSEOUT"
        Me.txtCAUSEOUT.Size = New System.Drawing.Size(46, 25)
        Me.txtCAUSEOUT.TabIndex = 792
        Me.txtCAUSEOUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtREFEROUTHOSP
        '
        Me.txtREFEROUTHOSP.HidePromptOnLeave = True
        Me.txtREFEROUTHOSP.Location = New System.Drawing.Point(173, 4)
        Me.txtREFEROUTHOSP.Mask = "00000"
        Me.txtREFEROUTHOSP.Name = "txtREFEROUTHOSP"
        Me.txtREFEROUTHOSP.Size = New System.Drawing.Size(45, 25)
        Me.txtREFEROUTHOSP.TabIndex = 788
        Me.txtREFEROUTHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtREFEROUTHOSP.ValidatingType = GetType(Integer)
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(59, 34)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(98, 17)
        Me.Label70.TabIndex = 793
        Me.Label70.Text = "สาเหตุการส่งผู้ป่วย"
        '
        'txtTYPEOUT
        '
        Me.txtTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTYPEOUT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEOUT.HidePromptOnLeave = True
        Me.txtTYPEOUT.Location = New System.Drawing.Point(245, 318)
        Me.txtTYPEOUT.Mask = "0"
        Me.txtTYPEOUT.Name = "txtTYPEOUT"
        Me.txtTYPEOUT.Size = New System.Drawing.Size(46, 25)
        Me.txtTYPEOUT.TabIndex = 776
        Me.txtTYPEOUT.Text = "1"
        Me.txtTYPEOUT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEOUT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEOUT
        '
        Me.cboTYPEOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTYPEOUT.FormattingEnabled = True
        Me.cboTYPEOUT.Location = New System.Drawing.Point(297, 318)
        Me.cboTYPEOUT.Name = "cboTYPEOUT"
        Me.cboTYPEOUT.Size = New System.Drawing.Size(411, 25)
        Me.cboTYPEOUT.TabIndex = 775
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(13, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(142, 17)
        Me.Label68.TabIndex = 787
        Me.Label68.Text = "สรุปค่าใช้จ่ายแยกตามหมวด"
        '
        'Label69
        '
        Me.Label69.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(50, 321)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(193, 17)
        Me.Label69.TabIndex = 774
        Me.Label69.Text = "สถานะผู้มารับบริการเมื่อเสร็จสิ้นบริการ"
        '
        'cmdObserv
        '
        Me.cmdObserv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdObserv.Enabled = False
        Me.cmdObserv.Image = My.Resources.Resources.a_bed
        Me.cmdObserv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdObserv.Location = New System.Drawing.Point(723, 317)
        Me.cmdObserv.Name = "cmdObserv"
        Me.cmdObserv.Size = New System.Drawing.Size(107, 35)
        Me.cmdObserv.TabIndex = 821
        Me.cmdObserv.Text = " สังเกตุอาการ"
        Me.cmdObserv.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdObserv.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.Image = My.Resources.Resources.a_error2
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.Location = New System.Drawing.Point(723, 281)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(107, 35)
        Me.Button12.TabIndex = 820
        Me.Button12.Text = " บันทึกเตือน"
        Me.Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button12.UseVisualStyleBackColor = True
        '
        'cmdPrintOther
        '
        Me.cmdPrintOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintOther.Image = My.Resources.Resources.a_print
        Me.cmdPrintOther.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintOther.Location = New System.Drawing.Point(723, 245)
        Me.cmdPrintOther.Name = "cmdPrintOther"
        Me.cmdPrintOther.Size = New System.Drawing.Size(107, 35)
        Me.cmdPrintOther.TabIndex = 819
        Me.cmdPrintOther.Text = "   พิมพ์อื่นๆ"
        Me.cmdPrintOther.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintOther.UseVisualStyleBackColor = True
        '
        'cmdCHARGE_REFRESH
        '
        Me.cmdCHARGE_REFRESH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCHARGE_REFRESH.Image = My.Resources.Resources.a_refresh
        Me.cmdCHARGE_REFRESH.Location = New System.Drawing.Point(10, 308)
        Me.cmdCHARGE_REFRESH.Name = "cmdCHARGE_REFRESH"
        Me.cmdCHARGE_REFRESH.Size = New System.Drawing.Size(34, 30)
        Me.cmdCHARGE_REFRESH.TabIndex = 818
        Me.cmdCHARGE_REFRESH.UseVisualStyleBackColor = True
        Me.cmdCHARGE_REFRESH.Visible = False
        '
        'cmdAppoint
        '
        Me.cmdAppoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAppoint.Image = My.Resources.Resources.a_calendar
        Me.cmdAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAppoint.Location = New System.Drawing.Point(723, 101)
        Me.cmdAppoint.Name = "cmdAppoint"
        Me.cmdAppoint.Size = New System.Drawing.Size(107, 35)
        Me.cmdAppoint.TabIndex = 812
        Me.cmdAppoint.Text = "   นัดหมาย"
        Me.cmdAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAppoint.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(723, 65)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 35)
        Me.cmdSave.TabIndex = 811
        Me.cmdSave.Text = "    บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
    End Sub

End Class
