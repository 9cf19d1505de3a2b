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

    'The designer code stands in four parts; InitializeComponent runs them in order.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        InitializeComponentPart1()
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart1()
        Me.components = New System.ComponentModel.Container()
        Me.txtCHILD = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDelChild = New System.Windows.Forms.Button()
        Me.cmdAddChild = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPrename = New System.Windows.Forms.MaskedTextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cboPrename = New System.Windows.Forms.ComboBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRHGROUP = New System.Windows.Forms.MaskedTextBox()
        Me.optRHOGROUP2 = New System.Windows.Forms.RadioButton()
        Me.optRHOGROUP1 = New System.Windows.Forms.RadioButton()
        Me.cboABOGROUP = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.chkVHVID = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.optDISCHARGE4 = New System.Windows.Forms.RadioButton()
        Me.optDISCHARGE3 = New System.Windows.Forms.RadioButton()
        Me.optDISCHARGE2 = New System.Windows.Forms.RadioButton()
        Me.optDISCHARGE1 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDISCHARGE = New System.Windows.Forms.MaskedTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmdDDISCHARGE = New System.Windows.Forms.Button()
        Me.txtDDISCHARGE = New System.Windows.Forms.MaskedTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtPREGDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupDeath = New System.Windows.Forms.GroupBox()
        Me.lblCDEATH = New System.Windows.Forms.Label()
        Me.txtCDEATH = New System.Windows.Forms.TextBox()
        Me.lblODISEASE = New System.Windows.Forms.Label()
        Me.txtODISEASE = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblCDEATH_D = New System.Windows.Forms.Label()
        Me.txtCDEATH_D = New System.Windows.Forms.TextBox()
        Me.lblCDEATH_C = New System.Windows.Forms.Label()
        Me.txtCDEATH_C = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblCDEATH_B = New System.Windows.Forms.Label()
        Me.txtCDEATH_B = New System.Windows.Forms.TextBox()
        Me.lblCDEATH_A = New System.Windows.Forms.Label()
        Me.txtCDEATH_A = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optPDEATH2 = New System.Windows.Forms.RadioButton()
        Me.optPDEATH1 = New System.Windows.Forms.RadioButton()
        Me.txtPDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.optPREGDEATH9 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH4 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH3 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH2 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cmdPicture = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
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
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdSearchInform = New System.Windows.Forms.Button()
        Me.lblINFORMHOSP = New System.Windows.Forms.Label()
        Me.txtINFORMHOSP = New System.Windows.Forms.MaskedTextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.cmdSearchSUB = New System.Windows.Forms.Button()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.txtSUB = New System.Windows.Forms.MaskedTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.cmdSearchMAIN = New System.Windows.Forms.Button()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.txtMAIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.cmdCld6 = New System.Windows.Forms.Button()
        Me.txtEXPIREDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.cndCld5 = New System.Windows.Forms.Button()
        Me.txtSTARTDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cboINSTYPE_OLD = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtINSID = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.cboMSTATUS = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRACE = New System.Windows.Forms.MaskedTextBox()
        Me.cboRACE = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEDUCATION = New System.Windows.Forms.MaskedTextBox()
        Me.cboEDUCATION = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRELIGION = New System.Windows.Forms.MaskedTextBox()
        Me.cboRELIGION = New System.Windows.Forms.ComboBox()
        Me.cboTYPEAREA = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTYPEAREA = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNATION = New System.Windows.Forms.MaskedTextBox()
        Me.cboNATION = New System.Windows.Forms.ComboBox()
        Me.txtOCCUPATION_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboOCCUPATION_NEW = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtBirth = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboSEX = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkNoCID = New System.Windows.Forms.CheckBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.lblCIDError = New System.Windows.Forms.Label()
        Me.cboVSTATUS = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtABOGROUP = New System.Windows.Forms.MaskedTextBox()
        Me.txtVSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.txtPASSPORT = New System.Windows.Forms.MaskedTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtLABOR = New System.Windows.Forms.MaskedTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCOUPLE = New System.Windows.Forms.MaskedTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMOTHER = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFATHER = New System.Windows.Forms.MaskedTextBox()
        Me.cmdCardSave = New System.Windows.Forms.Button()
        Me.cmdSaveDeath = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFSTATUS = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optFSTATUS2 = New System.Windows.Forms.RadioButton()
        Me.optFSTATUS1 = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cboLABOR = New System.Windows.Forms.ComboBox()
        Me.txtSEX = New System.Windows.Forms.MaskedTextBox()
        Me.chkAutoComplete = New System.Windows.Forms.CheckBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.txtHOUSE = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHOUSETYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtCHANGWAT = New System.Windows.Forms.MaskedTextBox()
        Me.cboHOUSETYPE = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtROOMNO = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCONDO = New System.Windows.Forms.TextBox()
        Me.txtAMPUR = New System.Windows.Forms.MaskedTextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtSOISUB = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtTAMBON = New System.Windows.Forms.MaskedTextBox()
        Me.txtSOIMAIN = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtVILLAGE = New System.Windows.Forms.MaskedTextBox()
        Me.txtROAD = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.lblVILLANAME = New System.Windows.Forms.Label()
        Me.txtVILLANAME = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtHOUSENO_A = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtHOUSETYPE_A = New System.Windows.Forms.MaskedTextBox()
        Me.txtCHANGWat_A = New System.Windows.Forms.MaskedTextBox()
        Me.cboHOUSETYPE_A = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtROOMNO_A = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtCONDO_A = New System.Windows.Forms.TextBox()
        Me.txtAMPUR_A = New System.Windows.Forms.MaskedTextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtSOISUB_A = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtTAMBON_A = New System.Windows.Forms.MaskedTextBox()
        Me.txtSOIMAIN_A = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtVILLAGE_A = New System.Windows.Forms.MaskedTextBox()
        Me.txtROAD_A = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtVILLANAME_A = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtEMAIL = New System.Windows.Forms.TextBox()
        Me.txtMOBILE = New System.Windows.Forms.MaskedTextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtTELEPHONE = New System.Windows.Forms.MaskedTextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.lblCHANGWat_A = New System.Windows.Forms.Label()
        Me.lblAMPUR_A = New System.Windows.Forms.Label()
        Me.lblTAMBON_A = New System.Windows.Forms.Label()
        Me.lblCHANGWAT = New System.Windows.Forms.Label()
        Me.lblAMPUR = New System.Windows.Forms.Label()
        Me.lblTAMBON = New System.Windows.Forms.Label()
        Me.cmdEditHome = New System.Windows.Forms.Button()
        Me.cmdEditAddress = New System.Windows.Forms.Button()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtADDRESSTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.optADDRESSTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optADDRESSTYPE1 = New System.Windows.Forms.RadioButton()
        Me.cmdDelDrug = New System.Windows.Forms.Button()
        Me.cmdAddDrug = New System.Windows.Forms.Button()
        Me.cmdSearchDrugs = New System.Windows.Forms.Button()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmdMovin = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtMOVEIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cmdAddPerson2 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkHN = New System.Windows.Forms.CheckBox()
        Me.cmdCDEATH = New System.Windows.Forms.Button()
        Me.cmdODISEASE = New System.Windows.Forms.Button()
        Me.cmdCDEATH_D = New System.Windows.Forms.Button()
        Me.cmdCDEATH_C = New System.Windows.Forms.Button()
        Me.cmdCDEATH_B = New System.Windows.Forms.Button()
        Me.cmdCDEATH_A = New System.Windows.Forms.Button()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.lblHOSPDEATH = New System.Windows.Forms.Label()
        Me.txtDDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.txtHOSPDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cmdDDEATH = New System.Windows.Forms.Button()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtOCCUPATION_OLD = New System.Windows.Forms.MaskedTextBox()
        Me.cboOCCUPATION_OLD = New System.Windows.Forms.ComboBox()
        Me.cmdSaveDischarge = New System.Windows.Forms.Button()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.cmdRight = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmdNHSO = New System.Windows.Forms.Button()
        Me.txtOcupationDesc = New System.Windows.Forms.TextBox()
        Me.txtINSTYPE_OLD = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdPrintOPD = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblCOUPLE = New System.Windows.Forms.TextBox()
        Me.lblMOTHER = New System.Windows.Forms.TextBox()
        Me.lblFATHER = New System.Windows.Forms.TextBox()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtRx_Remark = New System.Windows.Forms.TextBox()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.txtProvider2 = New System.Windows.Forms.TextBox()
        Me.cboProvider2 = New System.Windows.Forms.ComboBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.cmdFinger = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.txtCHILD_NAME = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupDeath.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(861, 532)
        Me.TabControl1.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtSEX)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtOcupationDesc)
        Me.TabPage1.Controls.Add(Me.Label88)
        Me.TabPage1.Controls.Add(Me.txtOCCUPATION_OLD)
        Me.TabPage1.Controls.Add(Me.cboOCCUPATION_OLD)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtMSTATUS)
        Me.TabPage1.Controls.Add(Me.cboMSTATUS)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtEDUCATION)
        Me.TabPage1.Controls.Add(Me.cboEDUCATION)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtNATION)
        Me.TabPage1.Controls.Add(Me.cboNATION)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtRACE)
        Me.TabPage1.Controls.Add(Me.cboRACE)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtRELIGION)
        Me.TabPage1.Controls.Add(Me.cboRELIGION)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.txtTYPEAREA)
        Me.TabPage1.Controls.Add(Me.cboTYPEAREA)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.txtVSTATUS)
        Me.TabPage1.Controls.Add(Me.cboVSTATUS)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtFSTATUS)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.txtABOGROUP)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtLABOR)
        Me.TabPage1.Controls.Add(Me.cboLABOR)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.txtPASSPORT)
        Me.TabPage1.Controls.Add(Me.Label60)
        Me.TabPage1.Controls.Add(Me.txtMOVEIN)
        Me.TabPage1.Controls.Add(Me.cmdMovin)
        Me.TabPage1.Controls.Add(Me.DateTimePicker2)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtFATHER)
        Me.TabPage1.Controls.Add(Me.lblFATHER)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtMOTHER)
        Me.TabPage1.Controls.Add(Me.lblMOTHER)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.txtCOUPLE)
        Me.TabPage1.Controls.Add(Me.lblCOUPLE)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.Label91)
        Me.TabPage1.Controls.Add(Me.txtTel)
        Me.TabPage1.Controls.Add(Me.cmdHealthStatus)
        Me.TabPage1.Controls.Add(Me.txtOCCUPATION_NEW)
        Me.TabPage1.Controls.Add(Me.cboOCCUPATION_NEW)
        Me.TabPage1.Controls.Add(Me.DateTimePicker1)
        Me.TabPage1.Controls.Add(Me.txtBirth)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.cboSEX)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.chkVHVID)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.txtRHGROUP)
        Me.TabPage1.Controls.Add(Me.optRHOGROUP2)
        Me.TabPage1.Controls.Add(Me.optRHOGROUP1)
        Me.TabPage1.Controls.Add(Me.cboABOGROUP)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(853, 502)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลบุคคล"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtSEX
        '
        Me.txtSEX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSEX.HidePromptOnLeave = True
        Me.txtSEX.Location = New System.Drawing.Point(137, 11)
        Me.txtSEX.Mask = "0"
        Me.txtSEX.Name = "txtSEX"
        Me.txtSEX.Size = New System.Drawing.Size(45, 25)
        Me.txtSEX.TabIndex = 100
        Me.txtSEX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 20)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "อาชีพ (ใหม่)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOcupationDesc
        '
        Me.txtOcupationDesc.Location = New System.Drawing.Point(187, 43)
        Me.txtOcupationDesc.Name = "txtOcupationDesc"
        Me.txtOcupationDesc.Size = New System.Drawing.Size(240, 25)
        Me.txtOcupationDesc.TabIndex = 102
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(10, 75)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(123, 20)
        Me.Label88.TabIndex = 103
        Me.Label88.Text = "อาชีพ (เดิม)"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOCCUPATION_OLD
        '
        Me.txtOCCUPATION_OLD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtOCCUPATION_OLD.HidePromptOnLeave = True
        Me.txtOCCUPATION_OLD.Location = New System.Drawing.Point(137, 72)
        Me.txtOCCUPATION_OLD.Mask = "000"
        Me.txtOCCUPATION_OLD.Name = "txtOCCUPATION_OLD"
        Me.txtOCCUPATION_OLD.Size = New System.Drawing.Size(45, 25)
        Me.txtOCCUPATION_OLD.TabIndex = 104
        Me.txtOCCUPATION_OLD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboOCCUPATION_OLD
        '
        Me.cboOCCUPATION_OLD.FormattingEnabled = True
        Me.cboOCCUPATION_OLD.Location = New System.Drawing.Point(187, 72)
        Me.cboOCCUPATION_OLD.Name = "cboOCCUPATION_OLD"
        Me.cboOCCUPATION_OLD.Size = New System.Drawing.Size(400, 25)
        Me.cboOCCUPATION_OLD.TabIndex = 105
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 20)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "สถานะสมรส"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMSTATUS
        '
        Me.txtMSTATUS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMSTATUS.HidePromptOnLeave = True
        Me.txtMSTATUS.Location = New System.Drawing.Point(137, 101)
        Me.txtMSTATUS.Mask = "0"
        Me.txtMSTATUS.Name = "txtMSTATUS"
        Me.txtMSTATUS.Size = New System.Drawing.Size(45, 25)
        Me.txtMSTATUS.TabIndex = 107
        Me.txtMSTATUS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboMSTATUS
        '
        Me.cboMSTATUS.FormattingEnabled = True
        Me.cboMSTATUS.Items.AddRange(New Object() {"1 : โสด", "2 : คู่", "3 : ม่าย", "4 : หย่า", "5 : แยกกันอยู่", "6 : สมณะ", "9 : ไม่ทราบ"})
        Me.cboMSTATUS.Location = New System.Drawing.Point(187, 101)
        Me.cboMSTATUS.Name = "cboMSTATUS"
        Me.cboMSTATUS.Size = New System.Drawing.Size(140, 25)
        Me.cboMSTATUS.TabIndex = 108
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(330, 104)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(103, 20)
        Me.Label15.TabIndex = 109
        Me.Label15.Text = "การศึกษา"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEDUCATION
        '
        Me.txtEDUCATION.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEDUCATION.HidePromptOnLeave = True
        Me.txtEDUCATION.Location = New System.Drawing.Point(437, 101)
        Me.txtEDUCATION.Mask = "00"
        Me.txtEDUCATION.Name = "txtEDUCATION"
        Me.txtEDUCATION.Size = New System.Drawing.Size(45, 25)
        Me.txtEDUCATION.TabIndex = 110
        Me.txtEDUCATION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboEDUCATION
        '
        Me.cboEDUCATION.FormattingEnabled = True
        Me.cboEDUCATION.Location = New System.Drawing.Point(487, 101)
        Me.cboEDUCATION.Name = "cboEDUCATION"
        Me.cboEDUCATION.Size = New System.Drawing.Size(300, 25)
        Me.cboEDUCATION.TabIndex = 111
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 20)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "สัญชาติ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNATION
        '
        Me.txtNATION.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtNATION.HidePromptOnLeave = True
        Me.txtNATION.Location = New System.Drawing.Point(137, 130)
        Me.txtNATION.Mask = "000"
        Me.txtNATION.Name = "txtNATION"
        Me.txtNATION.Size = New System.Drawing.Size(45, 25)
        Me.txtNATION.TabIndex = 113
        Me.txtNATION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboNATION
        '
        Me.cboNATION.FormattingEnabled = True
        Me.cboNATION.Location = New System.Drawing.Point(187, 130)
        Me.cboNATION.Name = "cboNATION"
        Me.cboNATION.Size = New System.Drawing.Size(140, 25)
        Me.cboNATION.TabIndex = 114
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(330, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 20)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "เชื้อชาติ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRACE
        '
        Me.txtRACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRACE.HidePromptOnLeave = True
        Me.txtRACE.Location = New System.Drawing.Point(437, 130)
        Me.txtRACE.Mask = "000"
        Me.txtRACE.Name = "txtRACE"
        Me.txtRACE.Size = New System.Drawing.Size(45, 25)
        Me.txtRACE.TabIndex = 116
        Me.txtRACE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRACE
        '
        Me.cboRACE.FormattingEnabled = True
        Me.cboRACE.Location = New System.Drawing.Point(487, 130)
        Me.cboRACE.Name = "cboRACE"
        Me.cboRACE.Size = New System.Drawing.Size(300, 25)
        Me.cboRACE.TabIndex = 117
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(123, 20)
        Me.Label14.TabIndex = 118
        Me.Label14.Text = "ศาสนา"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRELIGION
        '
        Me.txtRELIGION.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRELIGION.HidePromptOnLeave = True
        Me.txtRELIGION.Location = New System.Drawing.Point(137, 159)
        Me.txtRELIGION.Mask = "00"
        Me.txtRELIGION.Name = "txtRELIGION"
        Me.txtRELIGION.Size = New System.Drawing.Size(45, 25)
        Me.txtRELIGION.TabIndex = 119
        Me.txtRELIGION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRELIGION
        '
        Me.cboRELIGION.FormattingEnabled = True
        Me.cboRELIGION.Location = New System.Drawing.Point(187, 159)
        Me.cboRELIGION.Name = "cboRELIGION"
        Me.cboRELIGION.Size = New System.Drawing.Size(140, 25)
        Me.cboRELIGION.TabIndex = 120
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(330, 162)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(103, 20)
        Me.Label30.TabIndex = 121
        Me.Label30.Text = "สถานะบุคคล"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTYPEAREA
        '
        Me.txtTYPEAREA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEAREA.HidePromptOnLeave = True
        Me.txtTYPEAREA.Location = New System.Drawing.Point(437, 159)
        Me.txtTYPEAREA.Mask = "0"
        Me.txtTYPEAREA.Name = "txtTYPEAREA"
        Me.txtTYPEAREA.Size = New System.Drawing.Size(45, 25)
        Me.txtTYPEAREA.TabIndex = 122
        Me.txtTYPEAREA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboTYPEAREA
        '
        Me.cboTYPEAREA.FormattingEnabled = True
        Me.cboTYPEAREA.Location = New System.Drawing.Point(487, 159)
        Me.cboTYPEAREA.Name = "cboTYPEAREA"
        Me.cboTYPEAREA.Size = New System.Drawing.Size(300, 25)
        Me.cboTYPEAREA.TabIndex = 123
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(10, 190)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(123, 20)
        Me.Label21.TabIndex = 124
        Me.Label21.Text = "สถานะในชุมชน"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVSTATUS
        '
        Me.txtVSTATUS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVSTATUS.HidePromptOnLeave = True
        Me.txtVSTATUS.Location = New System.Drawing.Point(137, 187)
        Me.txtVSTATUS.Mask = "0"
        Me.txtVSTATUS.Name = "txtVSTATUS"
        Me.txtVSTATUS.Size = New System.Drawing.Size(45, 25)
        Me.txtVSTATUS.TabIndex = 125
        Me.txtVSTATUS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboVSTATUS
        '
        Me.cboVSTATUS.FormattingEnabled = True
        Me.cboVSTATUS.Location = New System.Drawing.Point(187, 187)
        Me.cboVSTATUS.Name = "cboVSTATUS"
        Me.cboVSTATUS.Size = New System.Drawing.Size(140, 25)
        Me.cboVSTATUS.TabIndex = 126
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(330, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 20)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "สถานะในครอบครัว"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFSTATUS
        '
        Me.txtFSTATUS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFSTATUS.HidePromptOnLeave = True
        Me.txtFSTATUS.Location = New System.Drawing.Point(437, 187)
        Me.txtFSTATUS.Mask = "0"
        Me.txtFSTATUS.Name = "txtFSTATUS"
        Me.txtFSTATUS.Size = New System.Drawing.Size(45, 25)
        Me.txtFSTATUS.TabIndex = 128
        Me.txtFSTATUS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optFSTATUS1)
        Me.Panel2.Controls.Add(Me.optFSTATUS2)
        Me.Panel2.Location = New System.Drawing.Point(487, 186)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(300, 27)
        Me.Panel2.TabIndex = 129
        '
        'optFSTATUS1
        '
        Me.optFSTATUS1.AutoSize = True
        Me.optFSTATUS1.Location = New System.Drawing.Point(3, 3)
        Me.optFSTATUS1.Name = "optFSTATUS1"
        Me.optFSTATUS1.Size = New System.Drawing.Size(110, 21)
        Me.optFSTATUS1.TabIndex = 130
        Me.optFSTATUS1.TabStop = True
        Me.optFSTATUS1.Text = "1 = เจ้าบ้าน"
        Me.optFSTATUS1.UseVisualStyleBackColor = True
        '
        'optFSTATUS2
        '
        Me.optFSTATUS2.AutoSize = True
        Me.optFSTATUS2.Location = New System.Drawing.Point(120, 3)
        Me.optFSTATUS2.Name = "optFSTATUS2"
        Me.optFSTATUS2.Size = New System.Drawing.Size(110, 21)
        Me.optFSTATUS2.TabIndex = 131
        Me.optFSTATUS2.TabStop = True
        Me.optFSTATUS2.Text = "2 = ผู้อาศัย"
        Me.optFSTATUS2.UseVisualStyleBackColor = True
        '
        'txtABOGROUP
        '
        Me.txtABOGROUP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtABOGROUP.HidePromptOnLeave = True
        Me.txtABOGROUP.Location = New System.Drawing.Point(137, 215)
        Me.txtABOGROUP.Mask = "0"
        Me.txtABOGROUP.Name = "txtABOGROUP"
        Me.txtABOGROUP.Size = New System.Drawing.Size(45, 25)
        Me.txtABOGROUP.TabIndex = 132
        Me.txtABOGROUP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 247)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(123, 20)
        Me.Label18.TabIndex = 133
        Me.Label18.Text = "ความเป็นคนต่างด้าว"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLABOR
        '
        Me.txtLABOR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLABOR.HidePromptOnLeave = True
        Me.txtLABOR.Location = New System.Drawing.Point(137, 244)
        Me.txtLABOR.Mask = "00"
        Me.txtLABOR.Name = "txtLABOR"
        Me.txtLABOR.Size = New System.Drawing.Size(45, 25)
        Me.txtLABOR.TabIndex = 134
        Me.txtLABOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboLABOR
        '
        Me.cboLABOR.FormattingEnabled = True
        Me.cboLABOR.Location = New System.Drawing.Point(187, 244)
        Me.cboLABOR.Name = "cboLABOR"
        Me.cboLABOR.Size = New System.Drawing.Size(180, 25)
        Me.cboLABOR.TabIndex = 135
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(10, 278)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(123, 20)
        Me.Label28.TabIndex = 136
        Me.Label28.Text = "เลขที่หนังสือเดินทาง"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPASSPORT
        '
        Me.txtPASSPORT.Location = New System.Drawing.Point(137, 275)
        Me.txtPASSPORT.Name = "txtPASSPORT"
        Me.txtPASSPORT.Size = New System.Drawing.Size(160, 25)
        Me.txtPASSPORT.TabIndex = 137
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(330, 278)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(103, 20)
        Me.Label60.TabIndex = 138
        Me.Label60.Text = "วันที่ย้ายเข้า"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMOVEIN
        '
        Me.txtMOVEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMOVEIN.Location = New System.Drawing.Point(437, 275)
        Me.txtMOVEIN.Mask = "00/00/0000"
        Me.txtMOVEIN.Name = "txtMOVEIN"
        Me.txtMOVEIN.Size = New System.Drawing.Size(90, 25)
        Me.txtMOVEIN.TabIndex = 139
        Me.txtMOVEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMOVEIN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtMOVEIN.ValidatingType = GetType(Date)
        '
        'cmdMovin
        '
        Me.cmdMovin.Location = New System.Drawing.Point(531, 275)
        Me.cmdMovin.Name = "cmdMovin"
        Me.cmdMovin.Size = New System.Drawing.Size(30, 25)
        Me.cmdMovin.TabIndex = 140
        Me.cmdMovin.Text = "..."
        Me.cmdMovin.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(565, 275)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker2.TabIndex = 141
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 309)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(123, 20)
        Me.Label16.TabIndex = 142
        Me.Label16.Text = "บิดา (เลขประชาชน)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFATHER
        '
        Me.txtFATHER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFATHER.HidePromptOnLeave = True
        Me.txtFATHER.Location = New System.Drawing.Point(137, 306)
        Me.txtFATHER.Mask = "0000000000000"
        Me.txtFATHER.Name = "txtFATHER"
        Me.txtFATHER.Size = New System.Drawing.Size(130, 25)
        Me.txtFATHER.TabIndex = 143
        Me.txtFATHER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFATHER
        '
        Me.lblFATHER.Location = New System.Drawing.Point(272, 306)
        Me.lblFATHER.Name = "lblFATHER"
        Me.lblFATHER.Size = New System.Drawing.Size(350, 25)
        Me.lblFATHER.TabIndex = 144
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 340)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 20)
        Me.Label17.TabIndex = 145
        Me.Label17.Text = "มารดา (เลขประชาชน)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMOTHER
        '
        Me.txtMOTHER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMOTHER.HidePromptOnLeave = True
        Me.txtMOTHER.Location = New System.Drawing.Point(137, 337)
        Me.txtMOTHER.Mask = "0000000000000"
        Me.txtMOTHER.Name = "txtMOTHER"
        Me.txtMOTHER.Size = New System.Drawing.Size(130, 25)
        Me.txtMOTHER.TabIndex = 146
        Me.txtMOTHER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMOTHER
        '
        Me.lblMOTHER.Location = New System.Drawing.Point(272, 337)
        Me.lblMOTHER.Name = "lblMOTHER"
        Me.lblMOTHER.Size = New System.Drawing.Size(350, 25)
        Me.lblMOTHER.TabIndex = 147
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(10, 371)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(123, 20)
        Me.Label29.TabIndex = 148
        Me.Label29.Text = "คู่สมรส (เลขประชาชน)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCOUPLE
        '
        Me.txtCOUPLE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCOUPLE.HidePromptOnLeave = True
        Me.txtCOUPLE.Location = New System.Drawing.Point(137, 368)
        Me.txtCOUPLE.Mask = "0000000000000"
        Me.txtCOUPLE.Name = "txtCOUPLE"
        Me.txtCOUPLE.Size = New System.Drawing.Size(130, 25)
        Me.txtCOUPLE.TabIndex = 149
        Me.txtCOUPLE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCOUPLE
        '
        Me.lblCOUPLE.Location = New System.Drawing.Point(272, 368)
        Me.lblCOUPLE.Name = "lblCOUPLE"
        Me.lblCOUPLE.Size = New System.Drawing.Size(350, 25)
        Me.lblCOUPLE.TabIndex = 150
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(627, 368)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 25)
        Me.Button10.TabIndex = 151
        Me.Button10.Text = "..."
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(10, 402)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(123, 20)
        Me.Label91.TabIndex = 152
        Me.Label91.Text = "เบอร์โทรศัพท์"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(137, 399)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(200, 25)
        Me.txtTel.TabIndex = 153
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Location = New System.Drawing.Point(137, 432)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(150, 30)
        Me.cmdHealthStatus.TabIndex = 154
        Me.cmdHealthStatus.Text = "ภาวะสุขภาพ"
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'txtOCCUPATION_NEW
        '
        Me.txtOCCUPATION_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtOCCUPATION_NEW.HidePromptOnLeave = True
        Me.txtOCCUPATION_NEW.Location = New System.Drawing.Point(137, 43)
        Me.txtOCCUPATION_NEW.Mask = "0000"
        Me.txtOCCUPATION_NEW.Name = "txtOCCUPATION_NEW"
        Me.txtOCCUPATION_NEW.Size = New System.Drawing.Size(45, 25)
        Me.txtOCCUPATION_NEW.TabIndex = 155
        Me.txtOCCUPATION_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.txtCID.HidePromptOnLeave = True
        Me.txtCID.Location = New System.Drawing.Point(142, 51)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(130, 25)
        Me.txtCID.TabIndex = 2
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(142, 14)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(120, 25)
        Me.txtPID.TabIndex = 3
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(397, 14)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(110, 25)
        Me.txtHN.TabIndex = 4
        '
        'chkHN
        '
        Me.chkHN.AutoSize = True
        Me.chkHN.Location = New System.Drawing.Point(515, 16)
        Me.chkHN.Name = "chkHN"
        Me.chkHN.Size = New System.Drawing.Size(140, 21)
        Me.chkHN.TabIndex = 5
        Me.chkHN.Text = "สร้าง HN ใหม่"
        Me.chkHN.UseVisualStyleBackColor = True
        '
        'chkNoCID
        '
        Me.chkNoCID.AutoSize = True
        Me.chkNoCID.Location = New System.Drawing.Point(278, 53)
        Me.chkNoCID.Name = "chkNoCID"
        Me.chkNoCID.Size = New System.Drawing.Size(130, 21)
        Me.chkNoCID.TabIndex = 6
        Me.chkNoCID.Text = "ไม่มีเลขประชาชน"
        Me.chkNoCID.UseVisualStyleBackColor = True
        '
        'lblCIDError
        '
        Me.lblCIDError.AutoSize = True
        Me.lblCIDError.ForeColor = System.Drawing.Color.Red
        Me.lblCIDError.Location = New System.Drawing.Point(420, 55)
        Me.lblCIDError.Name = "lblCIDError"
        Me.lblCIDError.Size = New System.Drawing.Size(130, 17)
        Me.lblCIDError.TabIndex = 7
        Me.lblCIDError.Text = "เลขประชาชนไม่ถูกต้อง"
        Me.lblCIDError.Visible = False
        '
        'cmdFinger
        '
        Me.cmdFinger.Location = New System.Drawing.Point(580, 50)
        Me.cmdFinger.Name = "cmdFinger"
        Me.cmdFinger.Size = New System.Drawing.Size(120, 28)
        Me.cmdFinger.TabIndex = 8
        Me.cmdFinger.Text = "ลายนิ้วมือ"
        Me.cmdFinger.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "คำนำหน้า"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrename
        '
        Me.txtPrename.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPrename.HidePromptOnLeave = True
        Me.txtPrename.Location = New System.Drawing.Point(142, 88)
        Me.txtPrename.Mask = "000"
        Me.txtPrename.Name = "txtPrename"
        Me.txtPrename.Size = New System.Drawing.Size(40, 25)
        Me.txtPrename.TabIndex = 10
        Me.txtPrename.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPrename
        '
        Me.cboPrename.FormattingEnabled = True
        Me.cboPrename.Location = New System.Drawing.Point(186, 88)
        Me.cboPrename.Name = "cboPrename"
        Me.cboPrename.Size = New System.Drawing.Size(112, 25)
        Me.cboPrename.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(302, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "ชื่อ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(338, 88)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(150, 25)
        Me.txtName.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(492, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 20)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "นามสกุล"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(548, 88)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(150, 25)
        Me.txtLName.TabIndex = 15
        '
        'chkAutoComplete
        '
        Me.chkAutoComplete.AutoSize = True
        Me.chkAutoComplete.Location = New System.Drawing.Point(142, 120)
        Me.chkAutoComplete.Name = "chkAutoComplete"
        Me.chkAutoComplete.Size = New System.Drawing.Size(180, 21)
        Me.chkAutoComplete.TabIndex = 16
        Me.chkAutoComplete.Text = "ช่วยเติมชื่อ-นามสกุล"
        Me.chkAutoComplete.UseVisualStyleBackColor = True
        '
        'lblUpdate
        '
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdate.Location = New System.Drawing.Point(330, 122)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(10, 17)
        Me.lblUpdate.TabIndex = 17
        Me.lblUpdate.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(745, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 110)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 18
        '
        'cmdPicture
        '
        Me.cmdPicture.Location = New System.Drawing.Point(745, 120)
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.Size = New System.Drawing.Size(120, 25)
        Me.cmdPicture.TabIndex = 19
        Me.cmdPicture.Text = "เลือกรูป"
        Me.cmdPicture.UseVisualStyleBackColor = True
        '
        'cmdAddPerson2
        '
        Me.cmdAddPerson2.Location = New System.Drawing.Point(12, 690)
        Me.cmdAddPerson2.Name = "cmdAddPerson2"
        Me.cmdAddPerson2.Size = New System.Drawing.Size(130, 32)
        Me.cmdAddPerson2.TabIndex = 20
        Me.cmdAddPerson2.Text = "เพิ่มบุคคลใหม่"
        Me.cmdAddPerson2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(148, 690)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(130, 32)
        Me.cmdSave.TabIndex = 21
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(284, 690)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(130, 32)
        Me.cmdRefresh.TabIndex = 22
        Me.cmdRefresh.Text = "ดึงข้อมูลใหม่"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdNHSO
        '
        Me.cmdNHSO.Location = New System.Drawing.Point(420, 690)
        Me.cmdNHSO.Name = "cmdNHSO"
        Me.cmdNHSO.Size = New System.Drawing.Size(130, 32)
        Me.cmdNHSO.TabIndex = 23
        Me.cmdNHSO.Text = "สิทธิ สปสช."
        Me.cmdNHSO.UseVisualStyleBackColor = True
        '
        'cmdPrintOPD
        '
        Me.cmdPrintOPD.Location = New System.Drawing.Point(556, 690)
        Me.cmdPrintOPD.Name = "cmdPrintOPD"
        Me.cmdPrintOPD.Size = New System.Drawing.Size(130, 32)
        Me.cmdPrintOPD.TabIndex = 24
        Me.cmdPrintOPD.Text = "พิมพ์บัตร OPD"
        Me.cmdPrintOPD.UseVisualStyleBackColor = True
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(295, 24)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(80, 28)
        Me.cmdMap.TabIndex = 900
        Me.cmdMap.Text = "แผนที่"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'cmdEditHome
        '
        Me.cmdEditHome.Location = New System.Drawing.Point(30, 340)
        Me.cmdEditHome.Name = "cmdEditHome"
        Me.cmdEditHome.Size = New System.Drawing.Size(115, 30)
        Me.cmdEditHome.TabIndex = 901
        Me.cmdEditHome.Text = "แก้ไข"
        Me.cmdEditHome.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(380, 350)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(150, 30)
        Me.Button3.TabIndex = 902
        Me.Button3.Text = "ยกเลิกที่อยู่"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdDDISCHARGE
        '
        Me.cmdDDISCHARGE.Location = New System.Drawing.Point(298, 18)
        Me.cmdDDISCHARGE.Name = "cmdDDISCHARGE"
        Me.cmdDDISCHARGE.Size = New System.Drawing.Size(30, 25)
        Me.cmdDDISCHARGE.TabIndex = 903
        Me.cmdDDISCHARGE.Text = "..."
        Me.cmdDDISCHARGE.UseVisualStyleBackColor = True
        '
        'cmdSaveDischarge
        '
        Me.cmdSaveDischarge.Location = New System.Drawing.Point(620, 48)
        Me.cmdSaveDischarge.Name = "cmdSaveDischarge"
        Me.cmdSaveDischarge.Size = New System.Drawing.Size(170, 30)
        Me.cmdSaveDischarge.TabIndex = 904
        Me.cmdSaveDischarge.Text = "บันทึกการจำหน่าย"
        Me.cmdSaveDischarge.UseVisualStyleBackColor = True
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.Location = New System.Drawing.Point(630, 18)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(30, 25)
        Me.cmdHospDeath.TabIndex = 905
        Me.cmdHospDeath.Text = "..."
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'cmdDDEATH
        '
        Me.cmdDDEATH.Location = New System.Drawing.Point(324, 49)
        Me.cmdDDEATH.Name = "cmdDDEATH"
        Me.cmdDDEATH.Size = New System.Drawing.Size(30, 25)
        Me.cmdDDEATH.TabIndex = 906
        Me.cmdDDEATH.Text = "..."
        Me.cmdDDEATH.UseVisualStyleBackColor = True
        '
        'cmdCDEATH_A
        '
        Me.cmdCDEATH_A.Location = New System.Drawing.Point(765, 78)
        Me.cmdCDEATH_A.Name = "cmdCDEATH_A"
        Me.cmdCDEATH_A.Size = New System.Drawing.Size(30, 25)
        Me.cmdCDEATH_A.TabIndex = 907
        Me.cmdCDEATH_A.Text = "..."
        Me.cmdCDEATH_A.UseVisualStyleBackColor = True
        '
        'cmdCDEATH_B
        '
        Me.cmdCDEATH_B.Location = New System.Drawing.Point(765, 108)
        Me.cmdCDEATH_B.Name = "cmdCDEATH_B"
        Me.cmdCDEATH_B.Size = New System.Drawing.Size(30, 25)
        Me.cmdCDEATH_B.TabIndex = 908
        Me.cmdCDEATH_B.Text = "..."
        Me.cmdCDEATH_B.UseVisualStyleBackColor = True
        '
        'cmdCDEATH_C
        '
        Me.cmdCDEATH_C.Location = New System.Drawing.Point(765, 138)
        Me.cmdCDEATH_C.Name = "cmdCDEATH_C"
        Me.cmdCDEATH_C.Size = New System.Drawing.Size(30, 25)
        Me.cmdCDEATH_C.TabIndex = 909
        Me.cmdCDEATH_C.Text = "..."
        Me.cmdCDEATH_C.UseVisualStyleBackColor = True
        '
        'cmdCDEATH_D
        '
        Me.cmdCDEATH_D.Location = New System.Drawing.Point(765, 168)
        Me.cmdCDEATH_D.Name = "cmdCDEATH_D"
        Me.cmdCDEATH_D.Size = New System.Drawing.Size(30, 25)
        Me.cmdCDEATH_D.TabIndex = 910
        Me.cmdCDEATH_D.Text = "..."
        Me.cmdCDEATH_D.UseVisualStyleBackColor = True
        '
        'cmdODISEASE
        '
        Me.cmdODISEASE.Location = New System.Drawing.Point(765, 200)
        Me.cmdODISEASE.Name = "cmdODISEASE"
        Me.cmdODISEASE.Size = New System.Drawing.Size(30, 25)
        Me.cmdODISEASE.TabIndex = 911
        Me.cmdODISEASE.Text = "..."
        Me.cmdODISEASE.UseVisualStyleBackColor = True
        '
        'cmdCDEATH
        '
        Me.cmdCDEATH.Location = New System.Drawing.Point(765, 230)
        Me.cmdCDEATH.Name = "cmdCDEATH"
        Me.cmdCDEATH.Size = New System.Drawing.Size(30, 25)
        Me.cmdCDEATH.TabIndex = 912
        Me.cmdCDEATH.Text = "..."
        Me.cmdCDEATH.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.GroupDeath.Controls.Add(Me.chkDelete)
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(680, 316)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(100, 21)
        Me.chkDelete.TabIndex = 913
        Me.chkDelete.Text = "ลบข้อมูล"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'cmdSaveDeath
        '
        Me.cmdSaveDeath.Location = New System.Drawing.Point(645, 345)
        Me.cmdSaveDeath.Name = "cmdSaveDeath"
        Me.cmdSaveDeath.Size = New System.Drawing.Size(150, 32)
        Me.cmdSaveDeath.TabIndex = 914
        Me.cmdSaveDeath.Text = "บันทึกการเสียชีวิต"
        Me.cmdSaveDeath.UseVisualStyleBackColor = True
        '
        'cmdSearchDrugs
        '
        Me.cmdSearchDrugs.Location = New System.Drawing.Point(765, 42)
        Me.cmdSearchDrugs.Name = "cmdSearchDrugs"
        Me.cmdSearchDrugs.Size = New System.Drawing.Size(80, 25)
        Me.cmdSearchDrugs.TabIndex = 915
        Me.cmdSearchDrugs.Text = "ค้นหา"
        Me.cmdSearchDrugs.UseVisualStyleBackColor = True
        '
        'cmdSearchInform
        '
        Me.cmdSearchInform.Location = New System.Drawing.Point(603, 183)
        Me.cmdSearchInform.Name = "cmdSearchInform"
        Me.cmdSearchInform.Size = New System.Drawing.Size(30, 25)
        Me.cmdSearchInform.TabIndex = 916
        Me.cmdSearchInform.Text = "..."
        Me.cmdSearchInform.UseVisualStyleBackColor = True
        '
        'cmdAddDrug
        '
        Me.cmdAddDrug.Location = New System.Drawing.Point(177, 243)
        Me.cmdAddDrug.Name = "cmdAddDrug"
        Me.cmdAddDrug.Size = New System.Drawing.Size(100, 30)
        Me.cmdAddDrug.TabIndex = 917
        Me.cmdAddDrug.Text = "บันทึก"
        Me.cmdAddDrug.UseVisualStyleBackColor = True
        '
        'cmdDelDrug
        '
        Me.cmdDelDrug.Location = New System.Drawing.Point(283, 243)
        Me.cmdDelDrug.Name = "cmdDelDrug"
        Me.cmdDelDrug.Size = New System.Drawing.Size(100, 30)
        Me.cmdDelDrug.TabIndex = 918
        Me.cmdDelDrug.Text = "ลบ"
        Me.cmdDelDrug.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(743, 441)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(94, 35)
        Me.Button4.TabIndex = 919
        Me.Button4.Text = "บันทึก"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.TabPage4.Controls.Add(Me.cmdOnline)
        Me.cmdOnline.Location = New System.Drawing.Point(600, 243)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(237, 30)
        Me.cmdOnline.TabIndex = 920
        Me.cmdOnline.Text = "ดึงข้อมูลแพ้ยาจาก MyData"
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'cndCld5
        '
        Me.cndCld5.Location = New System.Drawing.Point(279, 113)
        Me.cndCld5.Name = "cndCld5"
        Me.cndCld5.Size = New System.Drawing.Size(30, 25)
        Me.cndCld5.TabIndex = 921
        Me.cndCld5.Text = "..."
        Me.cndCld5.UseVisualStyleBackColor = True
        '
        'cmdCld6
        '
        Me.cmdCld6.Location = New System.Drawing.Point(279, 144)
        Me.cmdCld6.Name = "cmdCld6"
        Me.cmdCld6.Size = New System.Drawing.Size(30, 25)
        Me.cmdCld6.TabIndex = 922
        Me.cmdCld6.Text = "..."
        Me.cmdCld6.UseVisualStyleBackColor = True
        '
        'cmdSearchMAIN
        '
        Me.cmdSearchMAIN.Location = New System.Drawing.Point(586, 176)
        Me.cmdSearchMAIN.Name = "cmdSearchMAIN"
        Me.cmdSearchMAIN.Size = New System.Drawing.Size(30, 25)
        Me.cmdSearchMAIN.TabIndex = 923
        Me.cmdSearchMAIN.Text = "..."
        Me.cmdSearchMAIN.UseVisualStyleBackColor = True
        '
        'cmdSearchSUB
        '
        Me.cmdSearchSUB.Location = New System.Drawing.Point(586, 209)
        Me.cmdSearchSUB.Name = "cmdSearchSUB"
        Me.cmdSearchSUB.Size = New System.Drawing.Size(30, 25)
        Me.cmdSearchSUB.TabIndex = 924
        Me.cmdSearchSUB.Text = "..."
        Me.cmdSearchSUB.UseVisualStyleBackColor = True
        '
        'cmdCardSave
        '
        Me.cmdCardSave.Location = New System.Drawing.Point(620, 100)
        Me.cmdCardSave.Name = "cmdCardSave"
        Me.cmdCardSave.Size = New System.Drawing.Size(150, 30)
        Me.cmdCardSave.TabIndex = 925
        Me.cmdCardSave.Text = "บันทึกสิทธิ"
        Me.cmdCardSave.UseVisualStyleBackColor = True
        '
        'cmdRight
        '
        Me.cmdRight.Location = New System.Drawing.Point(620, 136)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(150, 30)
        Me.cmdRight.TabIndex = 926
        Me.cmdRight.Text = "ตรวจสอบสิทธิ"
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'cmdEditAddress
        '
        Me.cmdEditAddress.Location = New System.Drawing.Point(30, 398)
        Me.cmdEditAddress.Name = "cmdEditAddress"
        Me.cmdEditAddress.Size = New System.Drawing.Size(115, 30)
        Me.cmdEditAddress.TabIndex = 927
        Me.cmdEditAddress.Text = "แก้ไข"
        Me.cmdEditAddress.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(380, 410)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(150, 30)
        Me.Button2.TabIndex = 928
        Me.Button2.Text = "ยกเลิกที่อยู่"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdAddChild
        '
        Me.cmdAddChild.Location = New System.Drawing.Point(667, 27)
        Me.cmdAddChild.Name = "cmdAddChild"
        Me.cmdAddChild.Size = New System.Drawing.Size(80, 27)
        Me.cmdAddChild.TabIndex = 929
        Me.cmdAddChild.Text = "เพิ่ม"
        Me.cmdAddChild.UseVisualStyleBackColor = True
        '
        'cmdDelChild
        '
        Me.cmdDelChild.Location = New System.Drawing.Point(753, 27)
        Me.cmdDelChild.Name = "cmdDelChild"
        Me.cmdDelChild.Size = New System.Drawing.Size(80, 27)
        Me.cmdDelChild.TabIndex = 930
        Me.cmdDelChild.Text = "ลบ"
        Me.cmdDelChild.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(740, 466)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(100, 27)
        Me.Button9.TabIndex = 931
        Me.Button9.Text = "ค้นหา"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'frmPersonAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 730)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCID)
        Me.Controls.Add(Me.txtPID)
        Me.Controls.Add(Me.txtHN)
        Me.Controls.Add(Me.chkHN)
        Me.Controls.Add(Me.chkNoCID)
        Me.Controls.Add(Me.lblCIDError)
        Me.Controls.Add(Me.cmdFinger)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPrename)
        Me.Controls.Add(Me.cboPrename)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtLName)
        Me.Controls.Add(Me.chkAutoComplete)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdPicture)
        Me.Controls.Add(Me.cmdAddPerson2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdNHSO)
        Me.Controls.Add(Me.cmdPrintOPD)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Name = "frmPersonAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ทะเบียนบุคคล"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupDeath.ResumeLayout(False)
        Me.GroupDeath.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
