Partial Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'txtOCCUPATION_NEW
        '
        Me.txtOCCUPATION_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtOCCUPATION_NEW, "OCCUPATION_NEW")
        '
        'cboOCCUPATION_NEW
        '
        Me.cboOCCUPATION_NEW.DropDownWidth = 500
        Me.cboOCCUPATION_NEW.FormattingEnabled = True
        Me.cboOCCUPATION_NEW.Location = New System.Drawing.Point(432, 43)
        Me.cboOCCUPATION_NEW.Name = "cboOCCUPATION_NEW"
        Me.cboOCCUPATION_NEW.Size = New System.Drawing.Size(363, 25)
        Me.cboOCCUPATION_NEW.TabIndex = 619
        Me.cboOCCUPATION_NEW.Visible = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(430, 12)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 617
        '
        'txtBirth
        '
        Me.txtBirth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBirth.Location = New System.Drawing.Point(334, 12)
        Me.txtBirth.Mask = "00/00/0000"
        Me.txtBirth.Name = "txtBirth"
        Me.txtBirth.Size = New System.Drawing.Size(90, 25)
        Me.txtBirth.TabIndex = 7
        Me.txtBirth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBirth.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtBirth, "BIRTH")
        Me.txtBirth.ValidatingType = GetType(Date)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(259, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 616
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'cboSEX
        '
        Me.cboSEX.FormattingEnabled = True
        Me.cboSEX.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboSEX.Location = New System.Drawing.Point(188, 11)
        Me.cboSEX.Name = "cboSEX"
        Me.cboSEX.Size = New System.Drawing.Size(67, 25)
        Me.cboSEX.TabIndex = 615
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(106, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 614
        Me.Label12.Text = "เพศ"
        '
        'chkVHVID
        '
        Me.chkVHVID.AutoSize = True
        Me.chkVHVID.Location = New System.Drawing.Point(374, 246)
        Me.chkVHVID.Name = "chkVHVID"
        Me.chkVHVID.Size = New System.Drawing.Size(401, 21)
        Me.chkVHVID.TabIndex = 603
        Me.chkVHVID.Text = "เป็น อสม. (กำหนดเพิ่มจากสถานะในชุมชน กรณีที่มีสถานะในชุมชนอื่นๆ ด้วย)"
        Me.chkVHVID.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(314, 218)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(25, 17)
        Me.Label27.TabIndex = 602
        Me.Label27.Text = "RH"
        '
        'txtRHGROUP
        '
        Me.txtRHGROUP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRHGROUP.HidePromptOnLeave = True
        Me.txtRHGROUP.Location = New System.Drawing.Point(342, 215)
        Me.txtRHGROUP.Mask = "0"
        Me.txtRHGROUP.Name = "txtRHGROUP"
        Me.txtRHGROUP.Size = New System.Drawing.Size(30, 25)
        Me.txtRHGROUP.TabIndex = 18
        Me.txtRHGROUP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRHGROUP, "RHGROUP")
        '
        'optRHOGROUP2
        '
        Me.optRHOGROUP2.AutoSize = True
        Me.optRHOGROUP2.Location = New System.Drawing.Point(478, 216)
        Me.optRHOGROUP2.Name = "optRHOGROUP2"
        Me.optRHOGROUP2.Size = New System.Drawing.Size(102, 21)
        Me.optRHOGROUP2.TabIndex = 600
        Me.optRHOGROUP2.TabStop = True
        Me.optRHOGROUP2.Text = "2 = Negative"
        Me.optRHOGROUP2.UseVisualStyleBackColor = True
        '
        'optRHOGROUP1
        '
        Me.optRHOGROUP1.AutoSize = True
        Me.optRHOGROUP1.Location = New System.Drawing.Point(382, 216)
        Me.optRHOGROUP1.Name = "optRHOGROUP1"
        Me.optRHOGROUP1.Size = New System.Drawing.Size(94, 21)
        Me.optRHOGROUP1.TabIndex = 601
        Me.optRHOGROUP1.TabStop = True
        Me.optRHOGROUP1.Text = "1 = Positive"
        Me.optRHOGROUP1.UseVisualStyleBackColor = True
        '
        'cboABOGROUP
        '
        Me.cboABOGROUP.FormattingEnabled = True
        Me.cboABOGROUP.Items.AddRange(New Object() {"", "1 = A", "2 = B", "3 = AB", "4 = O"})
        Me.cboABOGROUP.Location = New System.Drawing.Point(187, 215)
        Me.cboABOGROUP.Name = "cboABOGROUP"
        Me.cboABOGROUP.Size = New System.Drawing.Size(119, 25)
        Me.cboABOGROUP.TabIndex = 598
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(86, 218)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 17)
        Me.Label26.TabIndex = 597
        Me.Label26.Text = "หมู่เลือด"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmdMap)
        Me.TabPage2.Controls.Add(Me.Label62)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.lblCHANGWAT)
        Me.TabPage2.Controls.Add(Me.lblAMPUR)
        Me.TabPage2.Controls.Add(Me.lblTAMBON)
        Me.TabPage2.Controls.Add(Me.txtHOUSE)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtHOUSETYPE)
        Me.TabPage2.Controls.Add(Me.txtCHANGWAT)
        Me.TabPage2.Controls.Add(Me.cboHOUSETYPE)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtROOMNO)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtCONDO)
        Me.TabPage2.Controls.Add(Me.txtAMPUR)
        Me.TabPage2.Controls.Add(Me.Label64)
        Me.TabPage2.Controls.Add(Me.Label65)
        Me.TabPage2.Controls.Add(Me.txtSOISUB)
        Me.TabPage2.Controls.Add(Me.Label66)
        Me.TabPage2.Controls.Add(Me.txtTAMBON)
        Me.TabPage2.Controls.Add(Me.txtSOIMAIN)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.Label68)
        Me.TabPage2.Controls.Add(Me.txtVILLAGE)
        Me.TabPage2.Controls.Add(Me.txtROAD)
        Me.TabPage2.Controls.Add(Me.Label69)
        Me.TabPage2.Controls.Add(Me.lblVILLANAME)
        Me.TabPage2.Controls.Add(Me.txtVILLANAME)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.cmdEditHome)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(853, 502)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "ที่อยู่ (Home)"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.Crimson
        Me.Label62.Location = New System.Drawing.Point(151, 346)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(180, 17)
        Me.Label62.TabIndex = 685
        Me.Label62.Text = "หากต้องการแก้ไขต้องกดปุ่ม ""แก้ไข"""
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ForeColor = System.Drawing.Color.Crimson
        Me.Label41.Location = New System.Drawing.Point(151, 361)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(220, 17)
        Me.Label41.TabIndex = 684
        Me.Label41.Text = "ยกเลิกกรณีย้ายออกไปอนู่นอกเขตรับผิดชอบ"
        '
        'lblCHANGWAT
        '
        Me.lblCHANGWAT.BackColor = System.Drawing.Color.White
        Me.lblCHANGWAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCHANGWAT.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCHANGWAT.Location = New System.Drawing.Point(397, 279)
        Me.lblCHANGWAT.Name = "lblCHANGWAT"
        Me.lblCHANGWAT.Size = New System.Drawing.Size(142, 24)
        Me.lblCHANGWAT.TabIndex = 647
        Me.lblCHANGWAT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAMPUR
        '
        Me.lblAMPUR.BackColor = System.Drawing.Color.White
        Me.lblAMPUR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAMPUR.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAMPUR.Location = New System.Drawing.Point(189, 279)
        Me.lblAMPUR.Name = "lblAMPUR"
        Me.lblAMPUR.Size = New System.Drawing.Size(126, 24)
        Me.lblAMPUR.TabIndex = 646
        Me.lblAMPUR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTAMBON
        '
        Me.lblTAMBON.BackColor = System.Drawing.Color.White
        Me.lblTAMBON.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTAMBON.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTAMBON.Location = New System.Drawing.Point(290, 247)
        Me.lblTAMBON.Name = "lblTAMBON"
        Me.lblTAMBON.Size = New System.Drawing.Size(249, 24)
        Me.lblTAMBON.TabIndex = 645
        Me.lblTAMBON.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHOUSE
        '
        Me.txtHOUSE.Location = New System.Drawing.Point(154, 26)
        Me.txtHOUSE.Name = "txtHOUSE"
        Me.txtHOUSE.Size = New System.Drawing.Size(134, 25)
        Me.txtHOUSE.TabIndex = 551
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 17)
        Me.Label2.TabIndex = 563
        Me.Label2.Text = "ประเภทที่อยู่อาศัย"
        '
        'txtHOUSETYPE
        '
        Me.txtHOUSETYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOUSETYPE.Location = New System.Drawing.Point(153, 92)
        Me.txtHOUSETYPE.Mask = "0"
        Me.txtHOUSETYPE.Name = "txtHOUSETYPE"
        Me.txtHOUSETYPE.Size = New System.Drawing.Size(30, 25)
        Me.txtHOUSETYPE.TabIndex = 554
        Me.txtHOUSETYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHANGWAT
        '
        Me.txtCHANGWAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWAT.Location = New System.Drawing.Point(360, 281)
        Me.txtCHANGWAT.Mask = "00"
        Me.txtCHANGWAT.Name = "txtCHANGWAT"
        Me.txtCHANGWAT.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWAT.TabIndex = 562
        Me.txtCHANGWAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboHOUSETYPE
        '
        Me.cboHOUSETYPE.FormattingEnabled = True
        Me.cboHOUSETYPE.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboHOUSETYPE.Location = New System.Drawing.Point(190, 92)
        Me.cboHOUSETYPE.Name = "cboHOUSETYPE"
        Me.cboHOUSETYPE.Size = New System.Drawing.Size(234, 25)
        Me.cboHOUSETYPE.TabIndex = 564
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(99, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 17)
        Me.Label19.TabIndex = 565
        Me.Label19.Text = "เลขห้อง"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(90, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 17)
        Me.Label20.TabIndex = 567
        Me.Label20.Text = "บ้านเลขที่"
        '
        'txtROOMNO
        '
        Me.txtROOMNO.Location = New System.Drawing.Point(153, 62)
        Me.txtROOMNO.Name = "txtROOMNO"
        Me.txtROOMNO.Size = New System.Drawing.Size(70, 25)
        Me.txtROOMNO.TabIndex = 552
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(319, 284)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 17)
        Me.Label23.TabIndex = 577
        Me.Label23.Text = "จังหวัด"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(240, 67)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(70, 17)
        Me.Label24.TabIndex = 566
        Me.Label24.Text = "ชื่ออาคารชุด"
        '
        'txtCONDO
        '
        Me.txtCONDO.Location = New System.Drawing.Point(314, 64)
        Me.txtCONDO.Name = "txtCONDO"
        Me.txtCONDO.Size = New System.Drawing.Size(224, 25)
        Me.txtCONDO.TabIndex = 553
        '
        'txtAMPUR
        '
        Me.txtAMPUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR.Location = New System.Drawing.Point(153, 281)
        Me.txtAMPUR.Mask = "00"
        Me.txtAMPUR.Name = "txtAMPUR"
        Me.txtAMPUR.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR.TabIndex = 561
        Me.txtAMPUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(80, 125)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(65, 17)
        Me.Label64.TabIndex = 568
        Me.Label64.Text = "ชื่อซอยแยก"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(106, 284)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(39, 17)
        Me.Label65.TabIndex = 575
        Me.Label65.Text = "อำเภอ"
        '
        'txtSOISUB
        '
        Me.txtSOISUB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOISUB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOISUB.Location = New System.Drawing.Point(153, 122)
        Me.txtSOISUB.Name = "txtSOISUB"
        Me.txtSOISUB.Size = New System.Drawing.Size(385, 25)
        Me.txtSOISUB.TabIndex = 555
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(78, 157)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(67, 17)
        Me.Label66.TabIndex = 569
        Me.Label66.Text = "ชื่อซอยหลัก"
        '
        'txtTAMBON
        '
        Me.txtTAMBON.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON.Location = New System.Drawing.Point(253, 249)
        Me.txtTAMBON.Mask = "00"
        Me.txtTAMBON.Name = "txtTAMBON"
        Me.txtTAMBON.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON.TabIndex = 560
        Me.txtTAMBON.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSOIMAIN
        '
        Me.txtSOIMAIN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOIMAIN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOIMAIN.Location = New System.Drawing.Point(153, 154)
        Me.txtSOIMAIN.Name = "txtSOIMAIN"
        Me.txtSOIMAIN.Size = New System.Drawing.Size(385, 25)
        Me.txtSOIMAIN.TabIndex = 556
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(212, 252)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(35, 17)
        Me.Label67.TabIndex = 573
        Me.Label67.Text = "ตำบล"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(99, 189)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(46, 17)
        Me.Label68.TabIndex = 570
        Me.Label68.Text = "ชื่อถนน"
        '
        'txtVILLAGE
        '
        Me.txtVILLAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE.Location = New System.Drawing.Point(154, 249)
        Me.txtVILLAGE.Mask = "00"
        Me.txtVILLAGE.Name = "txtVILLAGE"
        Me.txtVILLAGE.Size = New System.Drawing.Size(42, 25)
        Me.txtVILLAGE.TabIndex = 559
        Me.txtVILLAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtROAD
        '
        Me.txtROAD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtROAD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtROAD.Location = New System.Drawing.Point(153, 186)
        Me.txtROAD.Name = "txtROAD"
        Me.txtROAD.Size = New System.Drawing.Size(385, 25)
        Me.txtROAD.TabIndex = 557
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(114, 252)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(31, 17)
        Me.Label69.TabIndex = 572
        Me.Label69.Text = "หมู่ที่"
        '
        'lblVILLANAME
        '
        Me.lblVILLANAME.AutoSize = True
        Me.lblVILLANAME.Location = New System.Drawing.Point(53, 221)
        Me.lblVILLANAME.Name = "lblVILLANAME"
        Me.lblVILLANAME.Size = New System.Drawing.Size(92, 17)
        Me.lblVILLANAME.TabIndex = 571
        Me.lblVILLANAME.Text = "ชื่อหมู่บ้านจัดสรร"
        '
        'txtVILLANAME
        '
        Me.txtVILLANAME.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVILLANAME.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVILLANAME.Location = New System.Drawing.Point(153, 218)
        Me.txtVILLANAME.Name = "txtVILLANAME"
        Me.txtVILLANAME.Size = New System.Drawing.Size(385, 25)
        Me.txtVILLANAME.TabIndex = 558
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label90)
        Me.TabPage6.Controls.Add(Me.Label42)
        Me.TabPage6.Controls.Add(Me.Label85)
        Me.TabPage6.Controls.Add(Me.txtADDRESSTYPE)
        Me.TabPage6.Controls.Add(Me.optADDRESSTYPE2)
        Me.TabPage6.Controls.Add(Me.optADDRESSTYPE1)
        Me.TabPage6.Controls.Add(Me.lblCHANGWat_A)
        Me.TabPage6.Controls.Add(Me.lblAMPUR_A)
        Me.TabPage6.Controls.Add(Me.lblTAMBON_A)
        Me.TabPage6.Controls.Add(Me.Label82)
        Me.TabPage6.Controls.Add(Me.txtEMAIL)
        Me.TabPage6.Controls.Add(Me.txtMOBILE)
        Me.TabPage6.Controls.Add(Me.Label83)
        Me.TabPage6.Controls.Add(Me.txtTELEPHONE)
        Me.TabPage6.Controls.Add(Me.Label84)
        Me.TabPage6.Controls.Add(Me.txtHOUSENO_A)
        Me.TabPage6.Controls.Add(Me.Label70)
        Me.TabPage6.Controls.Add(Me.txtHOUSETYPE_A)
        Me.TabPage6.Controls.Add(Me.txtCHANGWat_A)
        Me.TabPage6.Controls.Add(Me.cboHOUSETYPE_A)
        Me.TabPage6.Controls.Add(Me.Label71)
        Me.TabPage6.Controls.Add(Me.Label72)
        Me.TabPage6.Controls.Add(Me.txtROOMNO_A)
        Me.TabPage6.Controls.Add(Me.Label73)
        Me.TabPage6.Controls.Add(Me.Label74)
        Me.TabPage6.Controls.Add(Me.txtCONDO_A)
        Me.TabPage6.Controls.Add(Me.txtAMPUR_A)
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.Label76)
        Me.TabPage6.Controls.Add(Me.txtSOISUB_A)
        Me.TabPage6.Controls.Add(Me.Label77)
        Me.TabPage6.Controls.Add(Me.txtTAMBON_A)
        Me.TabPage6.Controls.Add(Me.txtSOIMAIN_A)
        Me.TabPage6.Controls.Add(Me.Label78)
        Me.TabPage6.Controls.Add(Me.Label79)
        Me.TabPage6.Controls.Add(Me.txtVILLAGE_A)
        Me.TabPage6.Controls.Add(Me.txtROAD_A)
        Me.TabPage6.Controls.Add(Me.Label80)
        Me.TabPage6.Controls.Add(Me.Label81)
        Me.TabPage6.Controls.Add(Me.txtVILLANAME_A)
        Me.TabPage6.Controls.Add(Me.Button2)
        Me.TabPage6.Controls.Add(Me.cmdEditAddress)
        Me.TabPage6.ImageIndex = 2
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(853, 502)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "ที่ติดต่อ (Address)"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ForeColor = System.Drawing.Color.Crimson
        Me.Label90.Location = New System.Drawing.Point(149, 420)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(195, 17)
        Me.Label90.TabIndex = 685
        Me.Label90.Text = "ยกเลิกกรณีย้ายเข้ามาในเขตรับผิดชอบ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.Crimson
        Me.Label42.Location = New System.Drawing.Point(149, 404)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(180, 17)
        Me.Label42.TabIndex = 684
        Me.Label42.Text = "หากต้องการแก้ไขต้องกดปุ่ม ""แก้ไข"""
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(61, 16)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(86, 17)
        Me.Label85.TabIndex = 651
        Me.Label85.Text = "ประเภทของที่อยู่"
        '
        'txtADDRESSTYPE
        '
        Me.txtADDRESSTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADDRESSTYPE.HidePromptOnLeave = True
        Me.txtADDRESSTYPE.Location = New System.Drawing.Point(152, 12)
        Me.txtADDRESSTYPE.Mask = "0"
        Me.txtADDRESSTYPE.Name = "txtADDRESSTYPE"
        Me.txtADDRESSTYPE.Size = New System.Drawing.Size(30, 25)
        Me.txtADDRESSTYPE.TabIndex = 648
        Me.txtADDRESSTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optADDRESSTYPE2
        '
        Me.optADDRESSTYPE2.AutoSize = True
        Me.optADDRESSTYPE2.Location = New System.Drawing.Point(349, 14)
        Me.optADDRESSTYPE2.Name = "optADDRESSTYPE2"
        Me.optADDRESSTYPE2.Size = New System.Drawing.Size(118, 21)
        Me.optADDRESSTYPE2.TabIndex = 649
        Me.optADDRESSTYPE2.TabStop = True
        Me.optADDRESSTYPE2.Text = "2 = ที่อยู่ที่ติดต่อได้"
        Me.optADDRESSTYPE2.UseVisualStyleBackColor = True
        '
        'optADDRESSTYPE1
        '
        Me.optADDRESSTYPE1.AutoSize = True
        Me.optADDRESSTYPE1.Location = New System.Drawing.Point(190, 14)
        Me.optADDRESSTYPE1.Name = "optADDRESSTYPE1"
        Me.optADDRESSTYPE1.Size = New System.Drawing.Size(150, 21)
        Me.optADDRESSTYPE1.TabIndex = 650
        Me.optADDRESSTYPE1.TabStop = True
        Me.optADDRESSTYPE1.Text = "1 = ที่อยู่ตามทะเบียนบ้าน"
        Me.optADDRESSTYPE1.UseVisualStyleBackColor = True
        '
        'lblCHANGWat_A
        '
        Me.lblCHANGWat_A.BackColor = System.Drawing.Color.White
        Me.lblCHANGWat_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCHANGWat_A.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCHANGWat_A.Location = New System.Drawing.Point(397, 269)
        Me.lblCHANGWat_A.Name = "lblCHANGWat_A"
        Me.lblCHANGWat_A.Size = New System.Drawing.Size(142, 24)
        Me.lblCHANGWat_A.TabIndex = 646
        Me.lblCHANGWat_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAMPUR_A
        '
        Me.lblAMPUR_A.BackColor = System.Drawing.Color.White
        Me.lblAMPUR_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAMPUR_A.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAMPUR_A.Location = New System.Drawing.Point(188, 269)
        Me.lblAMPUR_A.Name = "lblAMPUR_A"
        Me.lblAMPUR_A.Size = New System.Drawing.Size(126, 24)
        Me.lblAMPUR_A.TabIndex = 645
        Me.lblAMPUR_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTAMBON_A
        '
        Me.lblTAMBON_A.BackColor = System.Drawing.Color.White
        Me.lblTAMBON_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTAMBON_A.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTAMBON_A.Location = New System.Drawing.Point(290, 237)
        Me.lblTAMBON_A.Name = "lblTAMBON_A"
        Me.lblTAMBON_A.Size = New System.Drawing.Size(249, 24)
        Me.lblTAMBON_A.TabIndex = 644
        Me.lblTAMBON_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(268, 339)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(39, 17)
        Me.Label82.TabIndex = 612
        Me.Label82.Text = "อีเมลล์"
        '
        'txtEMAIL
        '
        Me.txtEMAIL.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEMAIL.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEMAIL.Location = New System.Drawing.Point(315, 336)
        Me.txtEMAIL.Name = "txtEMAIL"
        Me.txtEMAIL.Size = New System.Drawing.Size(385, 25)
        Me.txtEMAIL.TabIndex = 609
        '
        'txtMOBILE
        '
        Me.txtMOBILE.HidePromptOnLeave = True
        Me.txtMOBILE.Location = New System.Drawing.Point(152, 336)
        Me.txtMOBILE.Mask = "000-0000000"
        Me.txtMOBILE.Name = "txtMOBILE"
        Me.txtMOBILE.Size = New System.Drawing.Size(105, 25)
        Me.txtMOBILE.TabIndex = 608
        Me.txtMOBILE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(111, 339)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(36, 17)
        Me.Label83.TabIndex = 611
        Me.Label83.Text = "มือถือ"
        '
        'txtTELEPHONE
        '
        Me.txtTELEPHONE.HidePromptOnLeave = True
        Me.txtTELEPHONE.Location = New System.Drawing.Point(152, 303)
        Me.txtTELEPHONE.Mask = "000-0000000"
        Me.txtTELEPHONE.Name = "txtTELEPHONE"
        Me.txtTELEPHONE.Size = New System.Drawing.Size(105, 25)
        Me.txtTELEPHONE.TabIndex = 607
        Me.txtTELEPHONE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(52, 306)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(95, 17)
        Me.Label84.TabIndex = 610
        Me.Label84.Text = "เบอร์โทรศัพท์บ้าน"
        '
        'txtHOUSENO_A
        '
        Me.txtHOUSENO_A.Location = New System.Drawing.Point(152, 47)
        Me.txtHOUSENO_A.Name = "txtHOUSENO_A"
        Me.txtHOUSENO_A.Size = New System.Drawing.Size(134, 25)
        Me.txtHOUSENO_A.TabIndex = 579
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(304, 50)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(93, 17)
        Me.Label70.TabIndex = 591
        Me.Label70.Text = "ประเภทที่อยู่อาศัย"
        '
        'txtHOUSETYPE_A
        '
        Me.txtHOUSETYPE_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOUSETYPE_A.Location = New System.Drawing.Point(405, 47)
        Me.txtHOUSETYPE_A.Mask = "0"
        Me.txtHOUSETYPE_A.Name = "txtHOUSETYPE_A"
        Me.txtHOUSETYPE_A.Size = New System.Drawing.Size(30, 25)
        Me.txtHOUSETYPE_A.TabIndex = 582
        Me.txtHOUSETYPE_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHANGWat_A
        '
        Me.txtCHANGWat_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWat_A.Location = New System.Drawing.Point(361, 271)
        Me.txtCHANGWat_A.Mask = "00"
        Me.txtCHANGWat_A.Name = "txtCHANGWat_A"
        Me.txtCHANGWat_A.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWat_A.TabIndex = 590
        Me.txtCHANGWat_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboHOUSETYPE_A
        '
        Me.cboHOUSETYPE_A.FormattingEnabled = True
        Me.cboHOUSETYPE_A.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboHOUSETYPE_A.Location = New System.Drawing.Point(442, 47)
        Me.cboHOUSETYPE_A.Name = "cboHOUSETYPE_A"
        Me.cboHOUSETYPE_A.Size = New System.Drawing.Size(234, 25)
        Me.cboHOUSETYPE_A.TabIndex = 592
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(101, 82)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(46, 17)
        Me.Label71.TabIndex = 593
        Me.Label71.Text = "เลขห้อง"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(92, 50)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(55, 17)
        Me.Label72.TabIndex = 595
        Me.Label72.Text = "บ้านเลขที่"
        '
        'txtROOMNO_A
        '
        Me.txtROOMNO_A.Location = New System.Drawing.Point(152, 79)
        Me.txtROOMNO_A.Name = "txtROOMNO_A"
        Me.txtROOMNO_A.Size = New System.Drawing.Size(70, 25)
        Me.txtROOMNO_A.TabIndex = 580
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(320, 274)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(41, 17)
        Me.Label73.TabIndex = 605
        Me.Label73.Text = "จังหวัด"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(240, 84)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(70, 17)
        Me.Label74.TabIndex = 594
        Me.Label74.Text = "ชื่ออาคารชุด"
        '
        'txtCONDO_A
        '
        Me.txtCONDO_A.Location = New System.Drawing.Point(314, 81)
        Me.txtCONDO_A.Name = "txtCONDO_A"
        Me.txtCONDO_A.Size = New System.Drawing.Size(224, 25)
        Me.txtCONDO_A.TabIndex = 581
        '
        'txtAMPUR_A
        '
        Me.txtAMPUR_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR_A.Location = New System.Drawing.Point(152, 271)
        Me.txtAMPUR_A.Mask = "00"
        Me.txtAMPUR_A.Name = "txtAMPUR_A"
        Me.txtAMPUR_A.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR_A.TabIndex = 589
        Me.txtAMPUR_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(82, 115)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(65, 17)
        Me.Label75.TabIndex = 596
        Me.Label75.Text = "ชื่อซอยแยก"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(108, 274)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(39, 17)
        Me.Label76.TabIndex = 603
        Me.Label76.Text = "อำเภอ"
        '
        'txtSOISUB_A
        '
        Me.txtSOISUB_A.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOISUB_A.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOISUB_A.Location = New System.Drawing.Point(152, 112)
        Me.txtSOISUB_A.Name = "txtSOISUB_A"
        Me.txtSOISUB_A.Size = New System.Drawing.Size(385, 25)
        Me.txtSOISUB_A.TabIndex = 583
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(80, 147)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(67, 17)
        Me.Label77.TabIndex = 597
        Me.Label77.Text = "ชื่อซอยหลัก"
        '
        'txtTAMBON_A
        '
        Me.txtTAMBON_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON_A.Location = New System.Drawing.Point(254, 239)
        Me.txtTAMBON_A.Mask = "00"
        Me.txtTAMBON_A.Name = "txtTAMBON_A"
        Me.txtTAMBON_A.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON_A.TabIndex = 588
        Me.txtTAMBON_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSOIMAIN_A
        '
        Me.txtSOIMAIN_A.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOIMAIN_A.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOIMAIN_A.Location = New System.Drawing.Point(152, 144)
        Me.txtSOIMAIN_A.Name = "txtSOIMAIN_A"
        Me.txtSOIMAIN_A.Size = New System.Drawing.Size(385, 25)
        Me.txtSOIMAIN_A.TabIndex = 584
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(213, 242)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(35, 17)
        Me.Label78.TabIndex = 601
        Me.Label78.Text = "ตำบล"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(101, 179)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(46, 17)
        Me.Label79.TabIndex = 598
        Me.Label79.Text = "ชื่อถนน"
        '
        'txtVILLAGE_A
        '
        Me.txtVILLAGE_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE_A.Location = New System.Drawing.Point(152, 239)
        Me.txtVILLAGE_A.Mask = "00"
        Me.txtVILLAGE_A.Name = "txtVILLAGE_A"
        Me.txtVILLAGE_A.Size = New System.Drawing.Size(42, 25)
        Me.txtVILLAGE_A.TabIndex = 587
        Me.txtVILLAGE_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtROAD_A
        '
        Me.txtROAD_A.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtROAD_A.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtROAD_A.Location = New System.Drawing.Point(152, 176)
        Me.txtROAD_A.Name = "txtROAD_A"
        Me.txtROAD_A.Size = New System.Drawing.Size(385, 25)
        Me.txtROAD_A.TabIndex = 585
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(116, 242)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(31, 17)
        Me.Label80.TabIndex = 600
        Me.Label80.Text = "หมู่ที่"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(55, 211)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(92, 17)
        Me.Label81.TabIndex = 599
        Me.Label81.Text = "ชื่อหมู่บ้านจัดสรร"
        '
        'txtVILLANAME_A
        '
        Me.txtVILLANAME_A.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVILLANAME_A.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVILLANAME_A.Location = New System.Drawing.Point(152, 208)
        Me.txtVILLANAME_A.Name = "txtVILLANAME_A"
        Me.txtVILLANAME_A.Size = New System.Drawing.Size(385, 25)
        Me.txtVILLANAME_A.TabIndex = 586
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ListView8)
        Me.TabPage4.Controls.Add(Me.txtProvider2)
        Me.TabPage4.Controls.Add(Me.cboProvider2)
        Me.TabPage4.Controls.Add(Me.Label92)
        Me.TabPage4.Controls.Add(Me.Label89)
        Me.TabPage4.Controls.Add(Me.txtRx_Remark)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.txtDNAME)
        Me.TabPage4.Controls.Add(Me.lblINFORMHOSP)
        Me.TabPage4.Controls.Add(Me.txtINFORMHOSP)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.txtINFORMANT)
        Me.TabPage4.Controls.Add(Me.cboINFORMANT)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.txtSYMPTOM)
        Me.TabPage4.Controls.Add(Me.cboSYMPTOM)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.txtALEVEL)
        Me.TabPage4.Controls.Add(Me.cboALEVEL)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.txtTYPEDX)
        Me.TabPage4.Controls.Add(Me.cboTYPEDX)
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.txtDRUGALLERGY)
        Me.TabPage4.Controls.Add(Me.DateTimePicker4)
        Me.TabPage4.Controls.Add(Me.txtDATERECORD)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.cmdSearchDrugs)
        Me.TabPage4.Controls.Add(Me.cmdDelDrug)
        Me.TabPage4.Controls.Add(Me.cmdAddDrug)
        Me.TabPage4.Controls.Add(Me.cmdSearchInform)
        Me.TabPage4.Controls.Add(Me.ListView1)
        Me.TabPage4.ImageIndex = 3
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(853, 502)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ประวัติการแพ้ยา"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ListView8
        '
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(400, 64)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(361, 240)
        Me.ListView8.TabIndex = 785
        Me.ListView8.UseCompatibleStateImageBehavior = False
        '
        'txtProvider2
        '
        Me.txtProvider2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtProvider2.Location = New System.Drawing.Point(177, 212)
        Me.txtProvider2.Name = "txtProvider2"
        Me.txtProvider2.Size = New System.Drawing.Size(90, 25)
        Me.txtProvider2.TabIndex = 1002
        Me.txtProvider2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtProvider2, "PROVIDER")
        '
        'cboProvider2
        '
        Me.cboProvider2.DropDownWidth = 316
        Me.cboProvider2.FormattingEnabled = True
        Me.cboProvider2.Location = New System.Drawing.Point(273, 212)
        Me.cboProvider2.Name = "cboProvider2"
        Me.cboProvider2.Size = New System.Drawing.Size(253, 25)
        Me.cboProvider2.TabIndex = 1004
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(64, 215)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(109, 17)
        Me.Label92.TabIndex = 1003
        Me.Label92.Text = "ผู้ให้บริการ/ผู้ประเมิน"
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(14, 412)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(74, 17)
        Me.Label89.TabIndex = 951
        Me.Label89.Text = "บันทึกเพิ่มเติม"
        '
        'txtRx_Remark
        '
        Me.txtRx_Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRx_Remark.Location = New System.Drawing.Point(13, 436)
        Me.txtRx_Remark.Multiline = True
        Me.txtRx_Remark.Name = "txtRx_Remark"
        Me.txtRx_Remark.Size = New System.Drawing.Size(724, 42)
        Me.txtRx_Remark.TabIndex = 950
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(364, 45)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(36, 17)
        Me.Label49.TabIndex = 647
        Me.Label49.Text = "ชื่อยา"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(400, 42)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(359, 25)
        Me.txtDNAME.TabIndex = 403
        Me.ToolTip1.SetToolTip(Me.txtDNAME, "ชื่อยาสามารถพิพม์ลงในนี้ได้กรณีไม่พบในรหัสมาตรฐาน")
        '
        'lblINFORMHOSP
        '
        Me.lblINFORMHOSP.BackColor = System.Drawing.Color.White
        Me.lblINFORMHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblINFORMHOSP.Location = New System.Drawing.Point(247, 183)
        Me.lblINFORMHOSP.Name = "lblINFORMHOSP"
        Me.lblINFORMHOSP.Size = New System.Drawing.Size(352, 24)
        Me.lblINFORMHOSP.TabIndex = 641
        Me.lblINFORMHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtINFORMHOSP
        '
        Me.txtINFORMHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINFORMHOSP.HidePromptOnLeave = True
        Me.txtINFORMHOSP.Location = New System.Drawing.Point(177, 184)
        Me.txtINFORMHOSP.Mask = "00000"
        Me.txtINFORMHOSP.Name = "txtINFORMHOSP"
        Me.txtINFORMHOSP.Size = New System.Drawing.Size(64, 25)
        Me.txtINFORMHOSP.TabIndex = 408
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
        Me.Label54.Location = New System.Drawing.Point(44, 187)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(129, 17)
        Me.Label54.TabIndex = 640
        Me.Label54.Text = "สถานพยาบาลผู้ให้ประวัติ"
        '
        'txtINFORMANT
        '
        Me.txtINFORMANT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINFORMANT.HidePromptOnLeave = True
        Me.txtINFORMANT.Location = New System.Drawing.Point(177, 155)
        Me.txtINFORMANT.Mask = "0"
        Me.txtINFORMANT.Name = "txtINFORMANT"
        Me.txtINFORMANT.Size = New System.Drawing.Size(40, 25)
        Me.txtINFORMANT.TabIndex = 407
        Me.txtINFORMANT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINFORMANT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINFORMANT
        '
        Me.cboINFORMANT.FormattingEnabled = True
        Me.cboINFORMANT.Items.AddRange(New Object() {"", "1 = ผู้ป่วยให้ประวัติเอง", "2 = ผู้ป่วยให้ประวัติจากการให้ข้อมูลของสถานพยาบาลอื่น", "3 = สถานพยาบาลอื่นเป็นผู้ให้ข้อมูล", "4 = สถานพยาบาลแห่งนี้เป็นผู้พบการแพ้ยาเอง"})
        Me.cboINFORMANT.Location = New System.Drawing.Point(225, 156)
        Me.cboINFORMANT.Name = "cboINFORMANT"
        Me.cboINFORMANT.Size = New System.Drawing.Size(534, 25)
        Me.cboINFORMANT.TabIndex = 638
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(67, 159)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(106, 17)
        Me.Label53.TabIndex = 637
        Me.Label53.Text = "ผู้ให้ประวัติการแพ้ยา"
        '
        'txtSYMPTOM
        '
        Me.txtSYMPTOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSYMPTOM.HidePromptOnLeave = True
        Me.txtSYMPTOM.Location = New System.Drawing.Point(177, 126)
        Me.txtSYMPTOM.Mask = "00"
        Me.txtSYMPTOM.Name = "txtSYMPTOM"
        Me.txtSYMPTOM.Size = New System.Drawing.Size(40, 25)
        Me.txtSYMPTOM.TabIndex = 406
        Me.txtSYMPTOM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSYMPTOM.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboSYMPTOM
        '
        Me.cboSYMPTOM.FormattingEnabled = True
        Me.cboSYMPTOM.Location = New System.Drawing.Point(226, 127)
        Me.cboSYMPTOM.Name = "cboSYMPTOM"
        Me.cboSYMPTOM.Size = New System.Drawing.Size(534, 25)
        Me.cboSYMPTOM.TabIndex = 635
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(28, 129)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(145, 17)
        Me.Label52.TabIndex = 634
        Me.Label52.Text = "ลักษณะอาการของการแพ้ยา"
        '
        'txtALEVEL
        '
        Me.txtALEVEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALEVEL.HidePromptOnLeave = True
        Me.txtALEVEL.Location = New System.Drawing.Point(177, 99)
    End Sub
End Class
