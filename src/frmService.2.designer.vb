Partial Class frmService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmService))
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ListView5)
        Me.TabPage1.Controls.Add(Me.ListView6)
        Me.TabPage1.Controls.Add(Me.Label89)
        Me.TabPage1.Controls.Add(Me.txtDx_Remark)
        Me.TabPage1.Controls.Add(Me.cmdICDGuide2)
        Me.TabPage1.Controls.Add(Me.cmdICDGuide1)
        Me.TabPage1.Controls.Add(Me.txtDIAGTYPE)
        Me.TabPage1.Controls.Add(Me.txtSdxDesc)
        Me.TabPage1.Controls.Add(Me.txtPDxDesc)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.cboDIAGTYPE)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.txtSDx)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.cmdSdx)
        Me.TabPage1.Controls.Add(Me.cmdPDx)
        Me.TabPage1.Controls.Add(Me.PicSdx)
        Me.TabPage1.Controls.Add(Me.picPdx)
        Me.TabPage1.Controls.Add(Me.cmdDiagDel)
        Me.TabPage1.Controls.Add(Me.cmdDiagAdd)
        Me.TabPage1.Controls.Add(Me.ListView2)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.txtPDx)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(860, 418)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "การวินิจฉัย (F3)"
        '
        'Label99
        '
        Me.Label99.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label99.AutoSize = True
        Me.Label99.ForeColor = System.Drawing.Color.Crimson
        Me.Label99.Location = New System.Drawing.Point(14, 398)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(135, 17)
        Me.Label99.TabIndex = 950
        Me.Label99.Text = "ข้อมูลการวินิจฉัยโรคเรื้อรัง"
        '
        'ListView5
        '
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(109, 64)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(555, 247)
        Me.ListView5.TabIndex = 744
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'ListView6
        '
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Location = New System.Drawing.Point(109, 94)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(555, 247)
        Me.ListView6.TabIndex = 745
        Me.ListView6.UseCompatibleStateImageBehavior = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(14, 12)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(87, 17)
        Me.Label89.TabIndex = 949
        Me.Label89.Text = "บันทึกคำวินิจฉัย"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Location = New System.Drawing.Point(109, 9)
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(555, 25)
        Me.txtDx_Remark.TabIndex = 948
        '
        'cmdICDGuide2
        '
        Me.cmdICDGuide2.BackColor = System.Drawing.Color.YellowGreen
        Me.cmdICDGuide2.Location = New System.Drawing.Point(707, 68)
        Me.cmdICDGuide2.Name = "cmdICDGuide2"
        Me.cmdICDGuide2.Size = New System.Drawing.Size(72, 27)
        Me.cmdICDGuide2.TabIndex = 785
        Me.cmdICDGuide2.Text = "ICD Guide"
        Me.cmdICDGuide2.UseVisualStyleBackColor = False
        '
        'cmdICDGuide1
        '
        Me.cmdICDGuide1.BackColor = System.Drawing.Color.YellowGreen
        Me.cmdICDGuide1.Location = New System.Drawing.Point(707, 37)
        Me.cmdICDGuide1.Name = "cmdICDGuide1"
        Me.cmdICDGuide1.Size = New System.Drawing.Size(72, 27)
        Me.cmdICDGuide1.TabIndex = 784
        Me.cmdICDGuide1.Text = "ICD Guide"
        Me.cmdICDGuide1.UseVisualStyleBackColor = False
        '
        'txtDIAGTYPE
        '
        Me.txtDIAGTYPE.Location = New System.Drawing.Point(171, 101)
        Me.txtDIAGTYPE.MaxLength = 1
        Me.txtDIAGTYPE.Name = "txtDIAGTYPE"
        Me.txtDIAGTYPE.Size = New System.Drawing.Size(56, 25)
        Me.txtDIAGTYPE.TabIndex = 750
        Me.txtDIAGTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSdxDesc
        '
        Me.txtSdxDesc.Location = New System.Drawing.Point(170, 71)
        Me.txtSdxDesc.Name = "txtSdxDesc"
        Me.txtSdxDesc.Size = New System.Drawing.Size(493, 25)
        Me.txtSdxDesc.TabIndex = 747
        '
        'txtPDxDesc
        '
        Me.txtPDxDesc.Location = New System.Drawing.Point(171, 41)
        Me.txtPDxDesc.Name = "txtPDxDesc"
        Me.txtPDxDesc.Size = New System.Drawing.Size(493, 25)
        Me.txtPDxDesc.TabIndex = 746
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(32, 104)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(133, 17)
        Me.Label43.TabIndex = 743
        Me.Label43.Text = "ประเภทการวินิจฉัยโรครอง"
        '
        'cboDIAGTYPE
        '
        Me.cboDIAGTYPE.FormattingEnabled = True
        Me.cboDIAGTYPE.Items.AddRange(New Object() {"2 = การวินิจฉัยโรคร่วม (CO-MORBIDITY)", "3 = การวินิจฉัยโรคแทรก (COMPLICATION)", "4 = อื่นๆ (OTHER)", "5 = สาเหตุภายนอก (EXTERNAL CAUSE)"})
        Me.cboDIAGTYPE.Location = New System.Drawing.Point(232, 102)
        Me.cboDIAGTYPE.Name = "cboDIAGTYPE"
        Me.cboDIAGTYPE.Size = New System.Drawing.Size(432, 25)
        Me.cboDIAGTYPE.TabIndex = 702
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(11, 76)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(97, 17)
        Me.Label38.TabIndex = 699
        Me.Label38.Text = "การวินิจฉัยโรครอง"
        '
        'txtSDx
        '
        Me.txtSDx.Location = New System.Drawing.Point(109, 71)
        Me.txtSDx.Name = "txtSDx"
        Me.txtSDx.Size = New System.Drawing.Size(56, 25)
        Me.txtSDx.TabIndex = 701
        Me.txtSDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.a_opd2
        Me.Button3.Location = New System.Drawing.Point(668, 96)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(33, 31)
        Me.Button3.TabIndex = 786
        Me.ToolTip1.SetToolTip(Me.Button3, "ประวัติการวินิจฉัย")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdSdx
        '
        Me.cmdSdx.Image = My.Resources.Resources.a_search
        Me.cmdSdx.Location = New System.Drawing.Point(668, 68)
        Me.cmdSdx.Name = "cmdSdx"
        Me.cmdSdx.Size = New System.Drawing.Size(33, 27)
        Me.cmdSdx.TabIndex = 783
        Me.cmdSdx.UseVisualStyleBackColor = True
        '
        'cmdPDx
        '
        Me.cmdPDx.Image = My.Resources.Resources.a_search
        Me.cmdPDx.Location = New System.Drawing.Point(668, 38)
        Me.cmdPDx.Name = "cmdPDx"
        Me.cmdPDx.Size = New System.Drawing.Size(33, 27)
        Me.cmdPDx.TabIndex = 782
        Me.cmdPDx.UseVisualStyleBackColor = True
        '
        'PicSdx
        '
        Me.PicSdx.Image = CType(resources.GetObject("PicSdx.Image"), System.Drawing.Image)
        Me.PicSdx.Location = New System.Drawing.Point(783, 69)
        Me.PicSdx.Name = "PicSdx"
        Me.PicSdx.Size = New System.Drawing.Size(23, 22)
        Me.PicSdx.TabIndex = 749
        Me.PicSdx.TabStop = False
        '
        'picPdx
        '
        Me.picPdx.Image = CType(resources.GetObject("picPdx.Image"), System.Drawing.Image)
        Me.picPdx.Location = New System.Drawing.Point(783, 40)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 748
        Me.picPdx.TabStop = False
        '
        'cmdDiagDel
        '
        Me.cmdDiagDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagDel.Image = My.Resources.Resources.a_minus
        Me.cmdDiagDel.Location = New System.Drawing.Point(814, 96)
        Me.cmdDiagDel.Name = "cmdDiagDel"
        Me.cmdDiagDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagDel.TabIndex = 698
        Me.ToolTip1.SetToolTip(Me.cmdDiagDel, "ใช้ลบข้อมูล")
        Me.cmdDiagDel.UseVisualStyleBackColor = True
        '
        'cmdDiagAdd
        '
        Me.cmdDiagAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagAdd.Image = My.Resources.Resources.a_add
        Me.cmdDiagAdd.Location = New System.Drawing.Point(772, 96)
        Me.cmdDiagAdd.Name = "cmdDiagAdd"
        Me.cmdDiagAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagAdd.TabIndex = 697
        Me.ToolTip1.SetToolTip(Me.cmdDiagAdd, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdDiagAdd.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(14, 130)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(840, 265)
        Me.ListView2.TabIndex = 690
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 44)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(101, 17)
        Me.Label28.TabIndex = 687
        Me.Label28.Text = "การวินิจฉัยโรคหลัก"
        '
        'txtPDx
        '
        Me.txtPDx.Location = New System.Drawing.Point(109, 41)
        Me.txtPDx.Name = "txtPDx"
        Me.txtPDx.Size = New System.Drawing.Size(56, 25)
        Me.txtPDx.TabIndex = 688
        Me.txtPDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.txtProcedAmount)
        Me.TabPage2.Controls.Add(Me.Label74)
        Me.TabPage2.Controls.Add(Me.txtProcedDesc)
        Me.TabPage2.Controls.Add(Me.txtPROCEDCODE)
        Me.TabPage2.Controls.Add(Me.ListView7)
        Me.TabPage2.Controls.Add(Me.Label71)
        Me.TabPage2.Controls.Add(Me.Label72)
        Me.TabPage2.Controls.Add(Me.txtProcedPAY)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.txtSumPrice)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.txtCHARGEITEM)
        Me.TabPage2.Controls.Add(Me.txtSERVICECOST)
        Me.TabPage2.Controls.Add(Me.txtDENTAL)
        Me.TabPage2.Controls.Add(Me.chkProPrice)
        Me.TabPage2.Controls.Add(Me.txtPROVIDER2)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.cboPROVIDER2)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.txtSERVICEPRICE)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.cmdDental2)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.cmdProcSearch)
        Me.TabPage2.Controls.Add(Me.picPx)
        Me.TabPage2.Controls.Add(Me.cmdDelPx)
        Me.TabPage2.Controls.Add(Me.cmdAddPx)
        Me.TabPage2.Controls.Add(Me.ListView3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(860, 418)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "หัตถการ (F4)"
        '
        'txtProcedAmount
        '
        Me.txtProcedAmount.Location = New System.Drawing.Point(683, 23)
        Me.txtProcedAmount.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtProcedAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtProcedAmount.Name = "txtProcedAmount"
        Me.txtProcedAmount.Size = New System.Drawing.Size(45, 25)
        Me.txtProcedAmount.TabIndex = 797
        Me.txtProcedAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtProcedAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(633, 27)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(43, 17)
        Me.Label74.TabIndex = 796
        Me.Label74.Text = "จำนวน"
        '
        'txtProcedDesc
        '
        Me.txtProcedDesc.Location = New System.Drawing.Point(152, 23)
        Me.txtProcedDesc.Name = "txtProcedDesc"
        Me.txtProcedDesc.Size = New System.Drawing.Size(475, 25)
        Me.txtProcedDesc.TabIndex = 777
        '
        'txtPROCEDCODE
        '
        Me.txtPROCEDCODE.Location = New System.Drawing.Point(68, 23)
        Me.txtPROCEDCODE.Name = "txtPROCEDCODE"
        Me.txtPROCEDCODE.Size = New System.Drawing.Size(78, 25)
        Me.txtPROCEDCODE.TabIndex = 693
        Me.txtPROCEDCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView7
        '
        Me.ListView7.FullRowSelect = True
        Me.ListView7.Location = New System.Drawing.Point(68, 48)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(603, 248)
        Me.ListView7.TabIndex = 778
        Me.ListView7.UseCompatibleStateImageBehavior = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(312, 57)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(29, 17)
        Me.Label71.TabIndex = 792
        Me.Label71.Text = "บาท"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(187, 57)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(47, 17)
        Me.Label72.TabIndex = 791
        Me.Label72.Text = "จ่ายเพิ่ม"
        '
        'txtProcedPAY
        '
        Me.txtProcedPAY.Location = New System.Drawing.Point(236, 53)
        Me.txtProcedPAY.Name = "txtProcedPAY"
        Me.txtProcedPAY.Size = New System.Drawing.Size(74, 25)
        Me.txtProcedPAY.TabIndex = 700
        Me.txtProcedPAY.Text = "0.00"
        Me.txtProcedPAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(817, 380)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 17)
        Me.Label49.TabIndex = 789
        Me.Label49.Text = "บาท"
        '
        'txtSumPrice
        '
        Me.txtSumPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumPrice.Location = New System.Drawing.Point(735, 376)
        Me.txtSumPrice.Name = "txtSumPrice"
        Me.txtSumPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSumPrice.TabIndex = 788
        Me.txtSumPrice.Text = "0.00"
        Me.txtSumPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumPrice.WordWrap = False
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(620, 380)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(113, 17)
        Me.Label30.TabIndex = 787
        Me.Label30.Text = "รวมค่าบริการหัตถการ"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(488, 0)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 25)
        Me.TextBox2.TabIndex = 786
        Me.TextBox2.Text = "0"
        Me.TextBox2.Visible = False
        Me.TextBox2.WordWrap = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(552, -1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(58, 25)
        Me.TextBox1.TabIndex = 785
        Me.TextBox1.Visible = False
        Me.TextBox1.WordWrap = False
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(285, -1)
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(58, 25)
        Me.txtCHARGEITEM.TabIndex = 784
        Me.txtCHARGEITEM.Visible = False
        Me.txtCHARGEITEM.WordWrap = False
        '
        'txtSERVICECOST
        '
        Me.txtSERVICECOST.Location = New System.Drawing.Point(351, -1)
        Me.txtSERVICECOST.Name = "txtSERVICECOST"
        Me.txtSERVICECOST.Size = New System.Drawing.Size(58, 25)
        Me.txtSERVICECOST.TabIndex = 783
        Me.txtSERVICECOST.Text = "0.00"
        Me.txtSERVICECOST.Visible = False
        Me.txtSERVICECOST.WordWrap = False
        '
        'txtDENTAL
        '
        Me.txtDENTAL.Location = New System.Drawing.Point(422, -1)
        Me.txtDENTAL.Name = "txtDENTAL"
        Me.txtDENTAL.Size = New System.Drawing.Size(58, 25)
        Me.txtDENTAL.TabIndex = 782
        Me.txtDENTAL.Visible = False
        Me.txtDENTAL.WordWrap = False
        '
        'chkProPrice
        '
        Me.chkProPrice.AutoSize = True
        Me.chkProPrice.Checked = True
        Me.chkProPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProPrice.Location = New System.Drawing.Point(68, 3)
        Me.chkProPrice.Name = "chkProPrice"
        Me.chkProPrice.Size = New System.Drawing.Size(170, 21)
        Me.chkProPrice.TabIndex = 780
        Me.chkProPrice.Text = "เฉพาะหัตถการที่กำหนดไว้แล้ว"
        Me.chkProPrice.UseVisualStyleBackColor = True
        Me.chkProPrice.Visible = False
        '
        'txtPROVIDER2
        '
        Me.txtPROVIDER2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER2.Location = New System.Drawing.Point(423, 53)
        Me.txtPROVIDER2.Name = "txtPROVIDER2"
        Me.txtPROVIDER2.Size = New System.Drawing.Size(85, 25)
        Me.txtPROVIDER2.TabIndex = 775
        Me.txtPROVIDER2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(149, 57)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 17)
        Me.Label47.TabIndex = 700
        Me.Label47.Text = "บาท"
        '
        'cboPROVIDER2
        '
        Me.cboPROVIDER2.DropDownWidth = 316
        Me.cboPROVIDER2.FormattingEnabled = True
        Me.cboPROVIDER2.Location = New System.Drawing.Point(514, 53)
        Me.cboPROVIDER2.Name = "cboPROVIDER2"
        Me.cboPROVIDER2.Size = New System.Drawing.Size(214, 25)
        Me.cboPROVIDER2.TabIndex = 776
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(348, 57)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(71, 17)
        Me.Label48.TabIndex = 774
        Me.Label48.Text = "ผู้ทำหัตถการ"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(12, 57)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 17)
        Me.Label46.TabIndex = 699
        Me.Label46.Text = "ค่าบริการ"
        '
        'txtSERVICEPRICE
        '
        Me.txtSERVICEPRICE.Location = New System.Drawing.Point(69, 53)
        Me.txtSERVICEPRICE.Name = "txtSERVICEPRICE"
        Me.txtSERVICEPRICE.Size = New System.Drawing.Size(74, 25)
        Me.txtSERVICEPRICE.TabIndex = 698
        Me.txtSERVICEPRICE.Text = "0.00"
        Me.txtSERVICEPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(16, 27)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 17)
        Me.Label40.TabIndex = 697
        Me.Label40.Text = "หัตถการ"
        '
        'cmdDental2
        '
        Me.cmdDental2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDental2.Image = My.Resources.Resources.a_tooth
        Me.cmdDental2.Location = New System.Drawing.Point(10, 373)
        Me.cmdDental2.Name = "cmdDental2"
        Me.cmdDental2.Size = New System.Drawing.Size(116, 30)
        Me.cmdDental2.TabIndex = 794
        Me.cmdDental2.Text = "บันทึกเพิ่มเติม"
        Me.cmdDental2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDental2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.a_wound
        Me.Button2.Location = New System.Drawing.Point(769, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(82, 27)
        Me.Button2.TabIndex = 793
        Me.Button2.Text = "แผล, ฝี"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdProcSearch
        '
        Me.cmdProcSearch.Image = My.Resources.Resources.a_search
        Me.cmdProcSearch.Location = New System.Drawing.Point(734, 23)
        Me.cmdProcSearch.Name = "cmdProcSearch"
        Me.cmdProcSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdProcSearch.TabIndex = 781
        Me.cmdProcSearch.UseVisualStyleBackColor = True
        '
        'picPx
        '
        Me.picPx.Image = My.Resources.Resources.c_warning
        Me.picPx.Location = New System.Drawing.Point(616, -1)
        Me.picPx.Name = "picPx"
        Me.picPx.Size = New System.Drawing.Size(23, 22)
        Me.picPx.TabIndex = 779
        Me.picPx.TabStop = False
        Me.picPx.Visible = False
        '
        'cmdDelPx
        '
        Me.cmdDelPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelPx.Image = My.Resources.Resources.a_minus
        Me.cmdDelPx.Location = New System.Drawing.Point(811, 50)
        Me.cmdDelPx.Name = "cmdDelPx"
        Me.cmdDelPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdDelPx.TabIndex = 696
        Me.ToolTip1.SetToolTip(Me.cmdDelPx, "ใช้ลบข้อมูล")
        Me.cmdDelPx.UseVisualStyleBackColor = True
        '
        'cmdAddPx
        '
        Me.cmdAddPx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddPx.Image = My.Resources.Resources.a_add
        Me.cmdAddPx.Location = New System.Drawing.Point(765, 50)
        Me.cmdAddPx.Name = "cmdAddPx"
        Me.cmdAddPx.Size = New System.Drawing.Size(40, 31)
        Me.cmdAddPx.TabIndex = 695
        Me.ToolTip1.SetToolTip(Me.cmdAddPx, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdAddPx.UseVisualStyleBackColor = True
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(10, 83)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(841, 277)
        Me.ListView3.TabIndex = 691
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.ListView8)
        Me.TabPage3.Controls.Add(Me.ListView15)
        Me.TabPage3.Controls.Add(Me.txtDrugPAY)
        Me.TabPage3.Controls.Add(Me.Label102)
        Me.TabPage3.Controls.Add(Me.txtPayAmount)
        Me.TabPage3.Controls.Add(Me.ListView99)
        Me.TabPage3.Controls.Add(Me.txtDoseCode)
        Me.TabPage3.Controls.Add(Me.txtDrugAmountEdit)
        Me.TabPage3.Controls.Add(Me.txtDose2)
        Me.TabPage3.Controls.Add(Me.txtDose1)
        Me.TabPage3.Controls.Add(Me.CheckBox3)
        Me.TabPage3.Controls.Add(Me.Label90)
        Me.TabPage3.Controls.Add(Me.txtDrug_Remark)
        Me.TabPage3.Controls.Add(Me.chkAll)
        Me.TabPage3.Controls.Add(Me.TextBox4)
        Me.TabPage3.Controls.Add(Me.Label87)
        Me.TabPage3.Controls.Add(Me.Label73)
        Me.TabPage3.Controls.Add(Me.lblDrugPrice)
        Me.TabPage3.Controls.Add(Me.Label55)
        Me.TabPage3.Controls.Add(Me.Label56)
        Me.TabPage3.Controls.Add(Me.lblUnit)
        Me.TabPage3.Controls.Add(Me.Label54)
        Me.TabPage3.Controls.Add(Me.Label51)
        Me.TabPage3.Controls.Add(Me.txtSunDrugPrice)
        Me.TabPage3.Controls.Add(Me.Label52)
        Me.TabPage3.Controls.Add(Me.txtDNAME)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.cmdHxDrugOther)
        Me.TabPage3.Controls.Add(Me.cmdDrugDoseEdit)
        Me.TabPage3.Controls.Add(Me.cmdDrugSearch)
        Me.TabPage3.Controls.Add(Me.cmdRxHx)
        Me.TabPage3.Controls.Add(Me.cmdDrugDel)
        Me.TabPage3.Controls.Add(Me.cmdDrugAdd)
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.Controls.Add(Me.lblDrugAllergy)
        Me.TabPage3.Controls.Add(Me.txtDrugPayprice)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(860, 418)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "การใช้ยา/เวชภัณฑ์ (F5)"
        '
        'ListView8
        '
        Me.ListView8.BackColor = System.Drawing.SystemColors.Info
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(83, 47)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(599, 245)
        Me.ListView8.TabIndex = 783
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'ListView15
        '
        Me.ListView15.FullRowSelect = True
        Me.ListView15.Location = New System.Drawing.Point(83, 77)
        Me.ListView15.Name = "ListView15"
        Me.ListView15.Size = New System.Drawing.Size(599, 233)
        Me.ListView15.TabIndex = 961
        Me.ListView15.UseCompatibleStateImageBehavior = False
        '
        'txtDrugPAY
        '
        Me.txtDrugPAY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDrugPAY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDrugPAY.Location = New System.Drawing.Point(521, 82)
        Me.txtDrugPAY.Name = "txtDrugPAY"
        Me.txtDrugPAY.Size = New System.Drawing.Size(76, 23)
        Me.txtDrugPAY.TabIndex = 1043
        Me.txtDrugPAY.Text = "0.00"
        Me.txtDrugPAY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(356, 85)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(82, 17)
        Me.Label102.TabIndex = 1042
        Me.Label102.Text = "จ่ายเอง จำนวน"
        '
        'txtPayAmount
        '
        Me.txtPayAmount.BackColor = System.Drawing.Color.White
        Me.txtPayAmount.Location = New System.Drawing.Point(83, 81)
        Me.txtPayAmount.Name = "txtPayAmount"
        Me.txtPayAmount.Size = New System.Drawing.Size(74, 25)
        Me.txtPayAmount.TabIndex = 1041
        Me.txtPayAmount.Text = "0"
        Me.txtPayAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView99
        '
        Me.ListView99.FullRowSelect = True
        Me.ListView99.Location = New System.Drawing.Point(668, 147)
        Me.ListView99.Name = "ListView99"
        Me.ListView99.Size = New System.Drawing.Size(589, 207)
        Me.ListView99.TabIndex = 1038
        Me.ListView99.UseCompatibleStateImageBehavior = False
        '
        'txtDoseCode
        '
        Me.txtDoseCode.Location = New System.Drawing.Point(370, 355)
        Me.txtDoseCode.Name = "txtDoseCode"
        Me.txtDoseCode.Size = New System.Drawing.Size(100, 25)
        Me.txtDoseCode.TabIndex = 1040
        Me.txtDoseCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDoseCode.Visible = False
        '
        'txtDrugAmountEdit
        '
        Me.txtDrugAmountEdit.Location = New System.Drawing.Point(264, 355)
        Me.txtDrugAmountEdit.Name = "txtDrugAmountEdit"
        Me.txtDrugAmountEdit.Size = New System.Drawing.Size(100, 25)
        Me.txtDrugAmountEdit.TabIndex = 1039
        Me.txtDrugAmountEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDrugAmountEdit.Visible = False
        '
        'txtDose2
        '
        Me.txtDose2.Location = New System.Drawing.Point(205, 52)
        Me.txtDose2.Name = "txtDose2"
        Me.txtDose2.Size = New System.Drawing.Size(357, 25)
        Me.txtDose2.TabIndex = 960
        '
        'txtDose1
        '
        Me.txtDose1.Location = New System.Drawing.Point(83, 52)
        Me.txtDose1.Name = "txtDose1"
        Me.txtDose1.Size = New System.Drawing.Size(116, 25)
        Me.txtDose1.TabIndex = 959
        Me.txtDose1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox3
        '
        Me.CheckBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(142, 350)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(112, 21)
        Me.CheckBox3.TabIndex = 953
        Me.CheckBox3.Text = "พิมพ์ฉลากยารวม"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label90
        '
        Me.Label90.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(13, 374)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(74, 17)
        Me.Label90.TabIndex = 951
        Me.Label90.Text = "บันทึกเพิ่มเติม"
        '
        'txtDrug_Remark
        '
        Me.txtDrug_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDrug_Remark.Location = New System.Drawing.Point(93, 378)
        Me.txtDrug_Remark.Multiline = True
        Me.txtDrug_Remark.Name = "txtDrug_Remark"
        Me.txtDrug_Remark.Size = New System.Drawing.Size(755, 32)
        Me.txtDrug_Remark.TabIndex = 950
        '
        'chkAll
        '
        Me.chkAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAll.AutoSize = True
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.Location = New System.Drawing.Point(12, 350)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(128, 21)
        Me.chkAll.TabIndex = 939
        Me.chkAll.Text = "พิมพ์ฉลากยาทั้งหมด"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(473, 355)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 25)
        Me.TextBox4.TabIndex = 855
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox4.Visible = False
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(16, 57)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(64, 17)
        Me.Label87.TabIndex = 853
        Me.Label87.Text = "วิธีการใช้ยา"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(603, 85)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(29, 17)
        Me.Label73.TabIndex = 852
        Me.Label73.Text = "บาท"
        '
        'lblDrugPrice
        '
        Me.lblDrugPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDrugPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugPrice.Location = New System.Drawing.Point(231, 82)
        Me.lblDrugPrice.Name = "lblDrugPrice"
        Me.lblDrugPrice.Size = New System.Drawing.Size(76, 23)
        Me.lblDrugPrice.TabIndex = 849
        Me.lblDrugPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(313, 85)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 17)
        Me.Label55.TabIndex = 798
        Me.Label55.Text = "บาท"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(171, 85)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 17)
        Me.Label56.TabIndex = 797
        Me.Label56.Text = "จำนวนเงิน"
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Location = New System.Drawing.Point(164, 85)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(0, 17)
        Me.lblUnit.TabIndex = 795
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(38, 85)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(43, 17)
        Me.Label54.TabIndex = 794
        Me.Label54.Text = "จำนวน"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(819, 354)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(29, 17)
        Me.Label51.TabIndex = 792
        Me.Label51.Text = "บาท"
        '
        'txtSunDrugPrice
        '
        Me.txtSunDrugPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSunDrugPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSunDrugPrice.Location = New System.Drawing.Point(737, 350)
        Me.txtSunDrugPrice.Name = "txtSunDrugPrice"
        Me.txtSunDrugPrice.Size = New System.Drawing.Size(76, 25)
        Me.txtSunDrugPrice.TabIndex = 791
        Me.txtSunDrugPrice.Text = "0.00"
        Me.txtSunDrugPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSunDrugPrice.WordWrap = False
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(616, 354)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(116, 17)
        Me.Label52.TabIndex = 790
        Me.Label52.Text = "รวมค่ายาและเวชภัณฑ์"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(83, 23)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(479, 25)
        Me.txtDNAME.TabIndex = 748
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(9, 27)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(72, 17)
        Me.Label50.TabIndex = 747
        Me.Label50.Text = "ยา/เวชภัณฑ์"
        '
        'cmdHxDrugOther
        '
        Me.cmdHxDrugOther.Image = My.Resources.Resources.a_mydata3
        Me.cmdHxDrugOther.Location = New System.Drawing.Point(608, 52)
        Me.cmdHxDrugOther.Name = "cmdHxDrugOther"
        Me.cmdHxDrugOther.Size = New System.Drawing.Size(110, 30)
        Me.cmdHxDrugOther.TabIndex = 952
        Me.cmdHxDrugOther.Text = "การใช้ยาที่อื่น"
        Me.cmdHxDrugOther.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdHxDrugOther, "ประวัติการใช้ยาที่อื่น")
        Me.cmdHxDrugOther.UseVisualStyleBackColor = True
        '
        'cmdDrugDoseEdit
        '
        Me.cmdDrugDoseEdit.Image = My.Resources.Resources.a_edit4
        Me.cmdDrugDoseEdit.Location = New System.Drawing.Point(569, 50)
        Me.cmdDrugDoseEdit.Name = "cmdDrugDoseEdit"
        Me.cmdDrugDoseEdit.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugDoseEdit.TabIndex = 856
        Me.ToolTip1.SetToolTip(Me.cmdDrugDoseEdit, "แก้ไขปรับปรุงวิธีการใช้ยา")
        Me.cmdDrugDoseEdit.UseVisualStyleBackColor = True
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(569, 18)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 782
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'cmdRxHx
        '
        Me.cmdRxHx.Image = My.Resources.Resources.a_drug1
        Me.cmdRxHx.Location = New System.Drawing.Point(608, 19)
        Me.cmdRxHx.Name = "cmdRxHx"
        Me.cmdRxHx.Size = New System.Drawing.Size(109, 30)
        Me.cmdRxHx.TabIndex = 854
        Me.cmdRxHx.Text = "Hx การใช้ยา"
        Me.cmdRxHx.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdRxHx, "ประวัติการใช้ยา")
        Me.cmdRxHx.UseVisualStyleBackColor = True
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugDel.Image = My.Resources.Resources.a_minus
        Me.cmdDrugDel.Location = New System.Drawing.Point(810, 73)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugDel.TabIndex = 744
        Me.ToolTip1.SetToolTip(Me.cmdDrugDel, "ใช้ลบข้อมูล")
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(764, 73)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 752
        Me.ToolTip1.SetToolTip(Me.cmdDrugAdd, "ใช้เพิ่มข้อมูลและบันทึกการแก้ไข")
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.CheckBoxes = True
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(10, 110)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(840, 234)
        Me.ListView4.TabIndex = 742
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'lblDrugAllergy
        '
        Me.lblDrugAllergy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDrugAllergy.BackColor = System.Drawing.Color.SeaGreen
        Me.lblDrugAllergy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrugAllergy.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDrugAllergy.ForeColor = System.Drawing.Color.White
        Me.lblDrugAllergy.Location = New System.Drawing.Point(0, 0)
        Me.lblDrugAllergy.Name = "lblDrugAllergy"
        Me.lblDrugAllergy.Size = New System.Drawing.Size(860, 18)
        Me.lblDrugAllergy.TabIndex = 741
        Me.lblDrugAllergy.Text = "ไม่มีประวัติแพ้ยาหรือการแพ้อื่นๆ "
        Me.lblDrugAllergy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDrugPayprice
        '
        Me.txtDrugPayprice.BackColor = System.Drawing.Color.White
        Me.txtDrugPayprice.Location = New System.Drawing.Point(441, 81)
        Me.txtDrugPayprice.Name = "txtDrugPayprice"
        Me.txtDrugPayprice.Size = New System.Drawing.Size(74, 25)
        Me.txtDrugPayprice.TabIndex = 1044
        Me.txtDrugPayprice.Text = "0"
        Me.txtDrugPayprice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.Button15)
        Me.TabPage6.Controls.Add(Me.cmdDtx)
        Me.TabPage6.Controls.Add(Me.cmdLabResult)
        Me.TabPage6.Controls.Add(Me.CheckBox2)
        Me.TabPage6.Controls.Add(Me.chkNoName)
        Me.TabPage6.Controls.Add(Me.checkLabAll)
        Me.TabPage6.Controls.Add(Me.txtProviderLab)
        Me.TabPage6.Controls.Add(Me.cboProviderLab)
        Me.TabPage6.Controls.Add(Me.Label96)
        Me.TabPage6.Controls.Add(Me.cmdLableLab)
        Me.TabPage6.Controls.Add(Me.Button5)
        Me.TabPage6.Controls.Add(Me.ListView11)
        Me.TabPage6.Controls.Add(Me.cboLabResult)
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.Label76)
        Me.TabPage6.Controls.Add(Me.txtLABPAY)
        Me.TabPage6.Controls.Add(Me.lblLabPrice)
        Me.TabPage6.Controls.Add(Me.txtLABRESULT)
        Me.TabPage6.Controls.Add(Me.Label65)
        Me.TabPage6.Controls.Add(Me.Label59)
        Me.TabPage6.Controls.Add(Me.lblLABUNIT)
        Me.TabPage6.Controls.Add(Me.txtSumLabPrice)
        Me.TabPage6.Controls.Add(Me.Label66)
        Me.TabPage6.Controls.Add(Me.Label53)
        Me.TabPage6.Controls.Add(Me.Label57)
        Me.TabPage6.Controls.Add(Me.Label41)
        Me.TabPage6.Controls.Add(Me.txtLAB)
        Me.TabPage6.Controls.Add(Me.txtLABCODE)
        Me.TabPage6.Controls.Add(Me.cmdLabSearch)
        Me.TabPage6.Controls.Add(Me.cmdLabDel)
        Me.TabPage6.Controls.Add(Me.cmdLABADD)
        Me.TabPage6.Controls.Add(Me.ListView9)
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(860, 418)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "การส่งตรวจ Lab (F6)"
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.Tomato
        Me.Button15.ForeColor = System.Drawing.Color.White
        Me.Button15.Location = New System.Drawing.Point(331, 11)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(110, 30)
        Me.Button15.TabIndex = 956
        Me.Button15.Text = "DTX ไม่อดอาหาร"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'cmdDtx
        '
        Me.cmdDtx.BackColor = System.Drawing.Color.SeaGreen
        Me.cmdDtx.ForeColor = System.Drawing.Color.White
        Me.cmdDtx.Location = New System.Drawing.Point(215, 11)
        Me.cmdDtx.Name = "cmdDtx"
        Me.cmdDtx.Size = New System.Drawing.Size(110, 30)
        Me.cmdDtx.TabIndex = 955
        Me.cmdDtx.Text = "DTX อดอาหาร"
        Me.cmdDtx.UseVisualStyleBackColor = False
        '
        'cmdLabResult
        '
        Me.cmdLabResult.Image = My.Resources.Resources.a_edit4
        Me.cmdLabResult.Location = New System.Drawing.Point(447, 11)
        Me.cmdLabResult.Name = "cmdLabResult"
        Me.cmdLabResult.Size = New System.Drawing.Size(115, 30)
        Me.cmdLabResult.TabIndex = 954
        Me.cmdLabResult.Text = "ลงผล/ดูผล"
        Me.cmdLabResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLabResult.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(89, 386)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(76, 21)
        Me.CheckBox2.TabIndex = 953
        Me.CheckBox2.Text = "พิมพ์ CID"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'chkNoName
        '
        Me.chkNoName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNoName.AutoSize = True
        Me.chkNoName.Location = New System.Drawing.Point(10, 386)
        Me.chkNoName.Name = "chkNoName"
        Me.chkNoName.Size = New System.Drawing.Size(79, 21)
        Me.chkNoName.TabIndex = 941
        Me.chkNoName.Text = "ไม่แสดงชื่อ"
        Me.chkNoName.UseVisualStyleBackColor = True
        '
        'checkLabAll
        '
        Me.checkLabAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.checkLabAll.AutoSize = True
        Me.checkLabAll.Location = New System.Drawing.Point(10, 365)
        Me.checkLabAll.Name = "checkLabAll"
        Me.checkLabAll.Size = New System.Drawing.Size(87, 21)
        Me.checkLabAll.TabIndex = 940
        Me.checkLabAll.Text = "พิมพ์ทั้งหมด"
    End Sub

End Class
