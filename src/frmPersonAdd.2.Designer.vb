Partial Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonAdd))
        '
        'txtALEVEL
        '
        Me.txtALEVEL.Mask = "0"
        Me.txtALEVEL.Name = "txtALEVEL"
        Me.txtALEVEL.Size = New System.Drawing.Size(40, 25)
        Me.txtALEVEL.TabIndex = 405
        Me.txtALEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALEVEL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboALEVEL
        '
        Me.cboALEVEL.FormattingEnabled = True
        Me.cboALEVEL.Location = New System.Drawing.Point(225, 99)
        Me.cboALEVEL.Name = "cboALEVEL"
        Me.cboALEVEL.Size = New System.Drawing.Size(534, 25)
        Me.cboALEVEL.TabIndex = 632
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(17, 102)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(156, 17)
        Me.Label51.TabIndex = 631
        Me.Label51.Text = "ระดับความรุนแรงของการแพ้ยา"
        '
        'txtTYPEDX
        '
        Me.txtTYPEDX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEDX.HidePromptOnLeave = True
        Me.txtTYPEDX.Location = New System.Drawing.Point(177, 70)
        Me.txtTYPEDX.Mask = "0"
        Me.txtTYPEDX.Name = "txtTYPEDX"
        Me.txtTYPEDX.Size = New System.Drawing.Size(40, 25)
        Me.txtTYPEDX.TabIndex = 404
        Me.txtTYPEDX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEDX.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEDX
        '
        Me.cboTYPEDX.FormattingEnabled = True
        Me.cboTYPEDX.Location = New System.Drawing.Point(226, 70)
        Me.cboTYPEDX.Name = "cboTYPEDX"
        Me.cboTYPEDX.Size = New System.Drawing.Size(256, 25)
        Me.cboTYPEDX.TabIndex = 629
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(27, 73)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(146, 17)
        Me.Label50.TabIndex = 628
        Me.Label50.Text = "ประเภทการวินิจฉัยการแพ้ยา"
        '
        'txtDRUGALLERGY
        '
        Me.txtDRUGALLERGY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDRUGALLERGY.HidePromptOnLeave = True
        Me.txtDRUGALLERGY.Location = New System.Drawing.Point(177, 42)
        Me.txtDRUGALLERGY.Mask = "000000000000000000000000"
        Me.txtDRUGALLERGY.Name = "txtDRUGALLERGY"
        Me.txtDRUGALLERGY.Size = New System.Drawing.Size(179, 25)
        Me.txtDRUGALLERGY.TabIndex = 402
        Me.txtDRUGALLERGY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDRUGALLERGY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(275, 15)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker4.TabIndex = 626
        '
        'txtDATERECORD
        '
        Me.txtDATERECORD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATERECORD.Location = New System.Drawing.Point(177, 15)
        Me.txtDATERECORD.Mask = "00/00/0000"
        Me.txtDATERECORD.Name = "txtDATERECORD"
        Me.txtDATERECORD.Size = New System.Drawing.Size(90, 25)
        Me.txtDATERECORD.TabIndex = 401
        Me.txtDATERECORD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATERECORD.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATERECORD.ValidatingType = GetType(Date)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(66, 19)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(107, 17)
        Me.Label48.TabIndex = 624
        Me.Label48.Text = "วันที่บันทึกการแพ้ยา"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(71, 45)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(102, 17)
        Me.Label47.TabIndex = 622
        Me.Label47.Text = "รหัสยาที่มีประวิติแพ้"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label32.Location = New System.Drawing.Point(14, 265)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(77, 15)
        Me.Label32.TabIndex = 470
        Me.Label32.Text = "ประวัติการแพ้ยา"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 283)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(823, 127)
        Me.ListView1.TabIndex = 469
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtINSTYPE_OLD)
        Me.TabPage5.Controls.Add(Me.Label38)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.ListView2)
        Me.TabPage5.Controls.Add(Me.lblSUB)
        Me.TabPage5.Controls.Add(Me.txtSUB)
        Me.TabPage5.Controls.Add(Me.Label63)
        Me.TabPage5.Controls.Add(Me.lblMAIN)
        Me.TabPage5.Controls.Add(Me.txtMAIN)
        Me.TabPage5.Controls.Add(Me.Label61)
        Me.TabPage5.Controls.Add(Me.DateTimePicker6)
        Me.TabPage5.Controls.Add(Me.txtEXPIREDATE)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Controls.Add(Me.DateTimePicker5)
        Me.TabPage5.Controls.Add(Me.txtSTARTDATE)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Controls.Add(Me.cboINSTYPE_OLD)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.txtINSID)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.txtINSTYPE_NEW)
        Me.TabPage5.Controls.Add(Me.cboINSTYPE_NEW)
        Me.TabPage5.Controls.Add(Me.Label55)
        Me.TabPage5.Controls.Add(Me.cmdRight)
        Me.TabPage5.Controls.Add(Me.cmdCardSave)
        Me.TabPage5.Controls.Add(Me.cmdSearchSUB)
        Me.TabPage5.Controls.Add(Me.cmdSearchMAIN)
        Me.TabPage5.Controls.Add(Me.cmdCld6)
        Me.TabPage5.Controls.Add(Me.cndCld5)
        Me.TabPage5.ImageIndex = 4
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(853, 502)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "สิทธิ์การรักษา"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtINSTYPE_OLD
        '
        Me.txtINSTYPE_OLD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtINSTYPE_OLD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtINSTYPE_OLD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_OLD.Location = New System.Drawing.Point(161, 52)
        Me.txtINSTYPE_OLD.MaxLength = 2
        Me.txtINSTYPE_OLD.Name = "txtINSTYPE_OLD"
        Me.txtINSTYPE_OLD.Size = New System.Drawing.Size(41, 25)
        Me.txtINSTYPE_OLD.TabIndex = 683
        Me.txtINSTYPE_OLD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtINSTYPE_OLD, "ใส่ชื่อแล้วกด Enter เมื่อต้องการค้นหา")
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(11, 466)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(43, 17)
        Me.Label38.TabIndex = 862
        Me.Label38.Text = "จำนวน"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(11, 264)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(333, 17)
        Me.Label37.TabIndex = 859
        Me.Label37.Text = "ประวัติข้อมูลสิทธิการรักษาพยาบาล (จากการตรวจสอบสิทธิ สปสช.)"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(14, 284)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(825, 179)
        Me.ListView2.TabIndex = 858
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'lblSUB
        '
        Me.lblSUB.BackColor = System.Drawing.Color.White
        Me.lblSUB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSUB.Location = New System.Drawing.Point(230, 209)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(352, 24)
        Me.lblSUB.TabIndex = 652
        Me.lblSUB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUB
        '
        Me.txtSUB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSUB.HidePromptOnLeave = True
        Me.txtSUB.Location = New System.Drawing.Point(161, 209)
        Me.txtSUB.Name = "txtSUB"
        Me.txtSUB.Size = New System.Drawing.Size(64, 25)
        Me.txtSUB.TabIndex = 508
        Me.txtSUB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUB.ValidatingType = GetType(Integer)
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(57, 213)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 651
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'lblMAIN
        '
        Me.lblMAIN.BackColor = System.Drawing.Color.White
        Me.lblMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMAIN.Location = New System.Drawing.Point(230, 176)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(352, 24)
        Me.lblMAIN.TabIndex = 648
        Me.lblMAIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMAIN
        '
        Me.txtMAIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMAIN.HidePromptOnLeave = True
        Me.txtMAIN.Location = New System.Drawing.Point(161, 177)
        Me.txtMAIN.Name = "txtMAIN"
        Me.txtMAIN.Size = New System.Drawing.Size(64, 25)
        Me.txtMAIN.TabIndex = 507
        Me.txtMAIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(54, 180)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 647
        Me.Label61.Text = "สถานพยาบาลหลัก"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Location = New System.Drawing.Point(257, 144)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker6.TabIndex = 645
        '
        'txtEXPIREDATE
        '
        Me.txtEXPIREDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEXPIREDATE.HidePromptOnLeave = True
        Me.txtEXPIREDATE.Location = New System.Drawing.Point(161, 144)
        Me.txtEXPIREDATE.Mask = "00/00/0000"
        Me.txtEXPIREDATE.Name = "txtEXPIREDATE"
        Me.txtEXPIREDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtEXPIREDATE.TabIndex = 506
        Me.txtEXPIREDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEXPIREDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEXPIREDATE.ValidatingType = GetType(Date)
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(81, 147)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(72, 17)
        Me.Label59.TabIndex = 643
        Me.Label59.Text = "วันที่หมดอายุ"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(257, 113)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker5.TabIndex = 641
        '
        'txtSTARTDATE
        '
        Me.txtSTARTDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSTARTDATE.HidePromptOnLeave = True
        Me.txtSTARTDATE.Location = New System.Drawing.Point(161, 113)
        Me.txtSTARTDATE.Mask = "00/00/0000"
        Me.txtSTARTDATE.Name = "txtSTARTDATE"
        Me.txtSTARTDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtSTARTDATE.TabIndex = 504
        Me.txtSTARTDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSTARTDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtSTARTDATE.ValidatingType = GetType(Date)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(82, 116)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(71, 17)
        Me.Label58.TabIndex = 639
        Me.Label58.Text = "วันที่ออกบัตร"
        '
        'cboINSTYPE_OLD
        '
        Me.cboINSTYPE_OLD.FormattingEnabled = True
        Me.cboINSTYPE_OLD.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_OLD.Location = New System.Drawing.Point(208, 52)
        Me.cboINSTYPE_OLD.Name = "cboINSTYPE_OLD"
        Me.cboINSTYPE_OLD.Size = New System.Drawing.Size(516, 25)
        Me.cboINSTYPE_OLD.TabIndex = 637
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(52, 55)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(101, 17)
        Me.Label57.TabIndex = 636
        Me.Label57.Text = "สิทธิย่อย (รหัสเดิม)"
        '
        'txtINSID
        '
        Me.txtINSID.Location = New System.Drawing.Point(161, 83)
        Me.txtINSID.Name = "txtINSID"
        Me.txtINSID.Size = New System.Drawing.Size(170, 25)
        Me.txtINSID.TabIndex = 503
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(97, 86)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(54, 17)
        Me.Label56.TabIndex = 634
        Me.Label56.Text = "เลขที่บัตร"
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(161, 24)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(40, 25)
        Me.txtINSTYPE_NEW.TabIndex = 501
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(208, 24)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(323, 25)
        Me.cboINSTYPE_NEW.TabIndex = 632
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(41, 27)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(112, 17)
        Me.Label55.TabIndex = 631
        Me.Label55.Text = "ประเภทสิทธิการรักษา"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cmdSaveDischarge)
        Me.TabPage3.Controls.Add(Me.GroupDeath)
        Me.TabPage3.Controls.Add(Me.optDISCHARGE4)
        Me.TabPage3.Controls.Add(Me.optDISCHARGE3)
        Me.TabPage3.Controls.Add(Me.optDISCHARGE2)
        Me.TabPage3.Controls.Add(Me.optDISCHARGE1)
        Me.TabPage3.Controls.Add(Me.DateTimePicker3)
        Me.TabPage3.Controls.Add(Me.txtDISCHARGE)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.txtDDISCHARGE)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.cmdDDISCHARGE)
        Me.TabPage3.ImageIndex = 5
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(853, 502)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "ข้อมูลการจำหน่าย"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupDeath
        '
        Me.GroupDeath.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupDeath.Controls.Add(Me.txtPROVIDER)
        Me.GroupDeath.Controls.Add(Me.cboPROVIDER)
        Me.GroupDeath.Controls.Add(Me.Label35)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH)
        Me.GroupDeath.Controls.Add(Me.cmdODISEASE)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.DateTimePicker7)
        Me.GroupDeath.Controls.Add(Me.lblHOSPDEATH)
        Me.GroupDeath.Controls.Add(Me.txtDDEATH)
        Me.GroupDeath.Controls.Add(Me.txtHOSPDEATH)
        Me.GroupDeath.Controls.Add(Me.Label87)
        Me.GroupDeath.Controls.Add(Me.Label86)
        Me.GroupDeath.Controls.Add(Me.cmdDDEATH)
        Me.GroupDeath.Controls.Add(Me.cmdHospDeath)
        Me.GroupDeath.Controls.Add(Me.cmdSaveDeath)
        Me.GroupDeath.Controls.Add(Me.Panel1)
        Me.GroupDeath.Controls.Add(Me.txtPDEATH)
        Me.GroupDeath.Controls.Add(Me.Label46)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH9)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH4)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH3)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH2)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH1)
        Me.GroupDeath.Controls.Add(Me.txtPREGDEATH)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH)
        Me.GroupDeath.Controls.Add(Me.Label45)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH)
        Me.GroupDeath.Controls.Add(Me.lblODISEASE)
        Me.GroupDeath.Controls.Add(Me.txtODISEASE)
        Me.GroupDeath.Controls.Add(Me.Label43)
        Me.GroupDeath.Controls.Add(Me.Label44)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.Label39)
        Me.GroupDeath.Controls.Add(Me.Label40)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.Label34)
        Me.GroupDeath.Controls.Add(Me.Label33)
        Me.GroupDeath.Location = New System.Drawing.Point(25, 81)
        Me.GroupDeath.Name = "GroupDeath"
        Me.GroupDeath.Size = New System.Drawing.Size(805, 386)
        Me.GroupDeath.TabIndex = 606
        Me.GroupDeath.TabStop = False
        Me.GroupDeath.Text = "บันทึกข้อมูลการเสียชีวิต"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(205, 351)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(99, 25)
        Me.txtPROVIDER.TabIndex = 611
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(310, 351)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(327, 25)
        Me.cboPROVIDER.TabIndex = 668
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(42, 354)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(154, 17)
        Me.Label35.TabIndex = 667
        Me.Label35.Text = "ผู้ให้การวินิจฉัยสาเหตุการตาย"
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Location = New System.Drawing.Point(301, 49)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker7.TabIndex = 610
        '
        'lblHOSPDEATH
        '
        Me.lblHOSPDEATH.BackColor = System.Drawing.Color.White
        Me.lblHOSPDEATH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSPDEATH.Location = New System.Drawing.Point(274, 18)
        Me.lblHOSPDEATH.Name = "lblHOSPDEATH"
        Me.lblHOSPDEATH.Size = New System.Drawing.Size(352, 24)
        Me.lblHOSPDEATH.TabIndex = 659
        Me.lblHOSPDEATH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDDEATH
        '
        Me.txtDDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDDEATH.Location = New System.Drawing.Point(205, 49)
        Me.txtDDEATH.Mask = "00/00/0000"
        Me.txtDDEATH.Name = "txtDDEATH"
        Me.txtDDEATH.Size = New System.Drawing.Size(90, 25)
        Me.txtDDEATH.TabIndex = 602
        Me.txtDDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDDEATH.ValidatingType = GetType(Date)
        '
        'txtHOSPDEATH
        '
        Me.txtHOSPDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOSPDEATH.HidePromptOnLeave = True
        Me.txtHOSPDEATH.Location = New System.Drawing.Point(205, 19)
        Me.txtHOSPDEATH.Mask = "00000"
        Me.txtHOSPDEATH.Name = "txtHOSPDEATH"
        Me.txtHOSPDEATH.Size = New System.Drawing.Size(56, 25)
        Me.txtHOSPDEATH.TabIndex = 601
        Me.txtHOSPDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHOSPDEATH.ValidatingType = GetType(Integer)
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(128, 53)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(68, 17)
        Me.Label87.TabIndex = 608
        Me.Label87.Text = "วันที่เสียชีวิต"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(72, 22)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(124, 17)
        Me.Label86.TabIndex = 658
        Me.Label86.Text = "สถานพยาบาลที่เสียชีวิต"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optPDEATH2)
        Me.Panel1.Controls.Add(Me.optPDEATH1)
        Me.Panel1.Location = New System.Drawing.Point(266, 311)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(407, 27)
        Me.Panel1.TabIndex = 616
        '
        'optPDEATH2
        '
        Me.optPDEATH2.AutoSize = True
        Me.optPDEATH2.Location = New System.Drawing.Point(170, 3)
        Me.optPDEATH2.Name = "optPDEATH2"
        Me.optPDEATH2.Size = New System.Drawing.Size(142, 21)
        Me.optPDEATH2.TabIndex = 618
        Me.optPDEATH2.TabStop = True
        Me.optPDEATH2.Text = "2 = นอกสถานพยาบาล"
        Me.optPDEATH2.UseVisualStyleBackColor = True
        '
        'optPDEATH1
        '
        Me.optPDEATH1.AutoSize = True
        Me.optPDEATH1.Location = New System.Drawing.Point(3, 3)
        Me.optPDEATH1.Name = "optPDEATH1"
        Me.optPDEATH1.Size = New System.Drawing.Size(133, 21)
        Me.optPDEATH1.TabIndex = 617
        Me.optPDEATH1.TabStop = True
        Me.optPDEATH1.Text = "1 = ในสถานพยาบาล"
        Me.optPDEATH1.UseVisualStyleBackColor = True
        '
        'txtPDEATH
        '
        Me.txtPDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPDEATH.Location = New System.Drawing.Point(205, 313)
        Me.txtPDEATH.Mask = "0"
        Me.txtPDEATH.Name = "txtPDEATH"
        Me.txtPDEATH.Size = New System.Drawing.Size(40, 25)
        Me.txtPDEATH.TabIndex = 610
        Me.txtPDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(114, 316)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(82, 17)
        Me.Label46.TabIndex = 615
        Me.Label46.Text = "สถานที่เสียชีวิต"
        '
        'optPREGDEATH9
        '
        Me.optPREGDEATH9.AutoSize = True
        Me.optPREGDEATH9.Location = New System.Drawing.Point(558, 286)
        Me.optPREGDEATH9.Name = "optPREGDEATH9"
        Me.optPREGDEATH9.Size = New System.Drawing.Size(89, 21)
        Me.optPREGDEATH9.TabIndex = 613
        Me.optPREGDEATH9.TabStop = True
        Me.optPREGDEATH9.Text = "9 = ไม่ทราบ"
        Me.optPREGDEATH9.UseVisualStyleBackColor = True
        '
        'optPREGDEATH4
        '
        Me.optPREGDEATH4.AutoSize = True
        Me.optPREGDEATH4.Location = New System.Drawing.Point(435, 286)
        Me.optPREGDEATH4.Name = "optPREGDEATH4"
        Me.optPREGDEATH4.Size = New System.Drawing.Size(79, 21)
        Me.optPREGDEATH4.TabIndex = 612
        Me.optPREGDEATH4.TabStop = True
        Me.optPREGDEATH4.Text = "4 = ผู้ชาย"
        Me.optPREGDEATH4.UseVisualStyleBackColor = True
        '
        'optPREGDEATH3
        '
        Me.optPREGDEATH3.AutoSize = True
        Me.optPREGDEATH3.Location = New System.Drawing.Point(269, 286)
        Me.optPREGDEATH3.Name = "optPREGDEATH3"
        Me.optPREGDEATH3.Size = New System.Drawing.Size(101, 21)
        Me.optPREGDEATH3.TabIndex = 611
        Me.optPREGDEATH3.TabStop = True
        Me.optPREGDEATH3.Text = "3 = ไม่ตั้งครรภ์"
        Me.optPREGDEATH3.UseVisualStyleBackColor = True
        '
        'optPREGDEATH2
        '
        Me.optPREGDEATH2.AutoSize = True
        Me.optPREGDEATH2.Location = New System.Drawing.Point(435, 262)
        Me.optPREGDEATH2.Name = "optPREGDEATH2"
        Me.optPREGDEATH2.Size = New System.Drawing.Size(288, 21)
        Me.optPREGDEATH2.TabIndex = 609
        Me.optPREGDEATH2.TabStop = True
        Me.optPREGDEATH2.Text = "2 = เสียชีวิตระหว่างคลอดหรือหลังคลอดภายใน 42 วัน"
        Me.optPREGDEATH2.UseVisualStyleBackColor = True
        '
        'optPREGDEATH1
        '
        Me.optPREGDEATH1.AutoSize = True
        Me.optPREGDEATH1.Location = New System.Drawing.Point(268, 262)
        Me.optPREGDEATH1.Name = "optPREGDEATH1"
        Me.optPREGDEATH1.Size = New System.Drawing.Size(162, 21)
        Me.optPREGDEATH1.TabIndex = 610
        Me.optPREGDEATH1.TabStop = True
        Me.optPREGDEATH1.Text = "1 = เสียชีวิตระหว่างตั้งครรภ์"
        Me.optPREGDEATH1.UseVisualStyleBackColor = True
        '
        'txtPREGDEATH
        '
        Me.txtPREGDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPREGDEATH.Location = New System.Drawing.Point(205, 261)
        Me.txtPREGDEATH.Mask = "0"
        Me.txtPREGDEATH.Name = "txtPREGDEATH"
        Me.txtPREGDEATH.Size = New System.Drawing.Size(40, 25)
        Me.txtPREGDEATH.TabIndex = 609
        Me.txtPREGDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPREGDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblCDEATH
        '
        Me.lblCDEATH.BackColor = System.Drawing.Color.White
        Me.lblCDEATH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH.Location = New System.Drawing.Point(266, 230)
        Me.lblCDEATH.Name = "lblCDEATH"
        Me.lblCDEATH.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH.TabIndex = 569
        Me.lblCDEATH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(66, 264)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 17)
        Me.Label45.TabIndex = 608
        Me.Label45.Text = "การตั้งครรภ์และการคลอด"
        '
        'txtCDEATH
        '
        Me.txtCDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCDEATH.Location = New System.Drawing.Point(205, 231)
        Me.txtCDEATH.Name = "txtCDEATH"
        Me.txtCDEATH.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH.TabIndex = 608
        Me.txtCDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblODISEASE
        '
        Me.lblODISEASE.BackColor = System.Drawing.Color.White
        Me.lblODISEASE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblODISEASE.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblODISEASE.Location = New System.Drawing.Point(266, 200)
        Me.lblODISEASE.Name = "lblODISEASE"
        Me.lblODISEASE.Size = New System.Drawing.Size(494, 24)
        Me.lblODISEASE.TabIndex = 567
        Me.lblODISEASE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtODISEASE
        '
        Me.txtODISEASE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtODISEASE.Location = New System.Drawing.Point(205, 201)
        Me.txtODISEASE.Name = "txtODISEASE"
        Me.txtODISEASE.Size = New System.Drawing.Size(56, 25)
        Me.txtODISEASE.TabIndex = 607
        Me.txtODISEASE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(118, 235)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(78, 17)
        Me.Label43.TabIndex = 565
        Me.Label43.Text = "สาเหตุการตาย"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 204)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(186, 17)
        Me.Label44.TabIndex = 564
        Me.Label44.Text = "รหัสโรคหรือภาวะอื่นที่เป็นสาเหตุหนุน"
        '
        'lblCDEATH_D
        '
        Me.lblCDEATH_D.BackColor = System.Drawing.Color.White
        Me.lblCDEATH_D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_D.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_D.Location = New System.Drawing.Point(266, 168)
        Me.lblCDEATH_D.Name = "lblCDEATH_D"
        Me.lblCDEATH_D.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_D.TabIndex = 563
        Me.lblCDEATH_D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCDEATH_D
        '
        Me.txtCDEATH_D.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCDEATH_D.Location = New System.Drawing.Point(205, 169)
        Me.txtCDEATH_D.Name = "txtCDEATH_D"
        Me.txtCDEATH_D.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_D.TabIndex = 606
        Me.txtCDEATH_D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCDEATH_C
        '
        Me.lblCDEATH_C.BackColor = System.Drawing.Color.White
        Me.lblCDEATH_C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_C.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_C.Location = New System.Drawing.Point(266, 138)
        Me.lblCDEATH_C.Name = "lblCDEATH_C"
        Me.lblCDEATH_C.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_C.TabIndex = 561
        Me.lblCDEATH_C.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCDEATH_C
        '
        Me.txtCDEATH_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCDEATH_C.Location = New System.Drawing.Point(205, 139)
        Me.txtCDEATH_C.Name = "txtCDEATH_C"
        Me.txtCDEATH_C.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_C.TabIndex = 605
        Me.txtCDEATH_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(57, 172)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(139, 17)
        Me.Label39.TabIndex = 559
        Me.Label39.Text = "โรคที่เป็นสาเหตุการตาย  D"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(58, 142)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(138, 17)
        Me.Label40.TabIndex = 558
        Me.Label40.Text = "โรคที่เป็นสาเหตุการตาย  C"
        '
        'lblCDEATH_B
        '
        Me.lblCDEATH_B.BackColor = System.Drawing.Color.White
        Me.lblCDEATH_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_B.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_B.Location = New System.Drawing.Point(266, 108)
        Me.lblCDEATH_B.Name = "lblCDEATH_B"
        Me.lblCDEATH_B.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_B.TabIndex = 557
        Me.lblCDEATH_B.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCDEATH_B
        '
        Me.txtCDEATH_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCDEATH_B.Location = New System.Drawing.Point(205, 109)
        Me.txtCDEATH_B.Name = "txtCDEATH_B"
        Me.txtCDEATH_B.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_B.TabIndex = 604
        Me.txtCDEATH_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCDEATH_A
        '
        Me.lblCDEATH_A.BackColor = System.Drawing.Color.White
        Me.lblCDEATH_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_A.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_A.Location = New System.Drawing.Point(266, 78)
        Me.lblCDEATH_A.Name = "lblCDEATH_A"
        Me.lblCDEATH_A.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_A.TabIndex = 555
        Me.lblCDEATH_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCDEATH_A
        '
        Me.txtCDEATH_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCDEATH_A.Location = New System.Drawing.Point(205, 79)
        Me.txtCDEATH_A.Name = "txtCDEATH_A"
        Me.txtCDEATH_A.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_A.TabIndex = 603
        Me.txtCDEATH_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(59, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 17)
        Me.Label34.TabIndex = 552
        Me.Label34.Text = "โรคที่เป็นสาเหตุการตาย  B"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(58, 82)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(138, 17)
        Me.Label33.TabIndex = 550
        Me.Label33.Text = "โรคที่เป็นสาเหตุการตาย  A"
        '
        'optDISCHARGE4
        '
        Me.optDISCHARGE4.AutoSize = True
        Me.optDISCHARGE4.Location = New System.Drawing.Point(479, 52)
        Me.optDISCHARGE4.Name = "optDISCHARGE4"
        Me.optDISCHARGE4.Size = New System.Drawing.Size(104, 21)
        Me.optDISCHARGE4.TabIndex = 605
        Me.optDISCHARGE4.TabStop = True
        Me.optDISCHARGE4.Text = "9 = ไม่จำหน่าย"
        Me.optDISCHARGE4.UseVisualStyleBackColor = True
        '
        'optDISCHARGE3
        '
        Me.optDISCHARGE3.AutoSize = True
        Me.optDISCHARGE3.Location = New System.Drawing.Point(386, 52)
        Me.optDISCHARGE3.Name = "optDISCHARGE3"
        Me.optDISCHARGE3.Size = New System.Drawing.Size(88, 21)
        Me.optDISCHARGE3.TabIndex = 604
        Me.optDISCHARGE3.TabStop = True
        Me.optDISCHARGE3.Text = "3 = สาบสูญ"
        Me.optDISCHARGE3.UseVisualStyleBackColor = True
        '
        'optDISCHARGE2
        '
        Me.optDISCHARGE2.AutoSize = True
        Me.optDISCHARGE2.Location = New System.Drawing.Point(311, 52)
        Me.optDISCHARGE2.Name = "optDISCHARGE2"
        Me.optDISCHARGE2.Size = New System.Drawing.Size(70, 21)
        Me.optDISCHARGE2.TabIndex = 602
        Me.optDISCHARGE2.TabStop = True
        Me.optDISCHARGE2.Text = "2 = ย้าย"
        Me.optDISCHARGE2.UseVisualStyleBackColor = True
        '
        'optDISCHARGE1
        '
        Me.optDISCHARGE1.AutoSize = True
        Me.optDISCHARGE1.Location = New System.Drawing.Point(236, 52)
        Me.optDISCHARGE1.Name = "optDISCHARGE1"
        Me.optDISCHARGE1.Size = New System.Drawing.Size(70, 21)
        Me.optDISCHARGE1.TabIndex = 603
        Me.optDISCHARGE1.TabStop = True
        Me.optDISCHARGE1.Text = "1 = ตาย"
        Me.optDISCHARGE1.UseVisualStyleBackColor = True
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(274, 18)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker3.TabIndex = 566
        '
        'txtDISCHARGE
        '
        Me.txtDISCHARGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDISCHARGE.Location = New System.Drawing.Point(180, 51)
        Me.txtDISCHARGE.Mask = "0"
        Me.txtDISCHARGE.Name = "txtDISCHARGE"
        Me.txtDISCHARGE.Size = New System.Drawing.Size(40, 25)
        Me.txtDISCHARGE.TabIndex = 548
        Me.txtDISCHARGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDISCHARGE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(35, 54)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(141, 17)
        Me.Label22.TabIndex = 549
        Me.Label22.Text = "สถานะ/สาเหตุ การจำหน่าย"
        '
        'txtDDISCHARGE
        '
        Me.txtDDISCHARGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDDISCHARGE.Location = New System.Drawing.Point(178, 18)
        Me.txtDDISCHARGE.Mask = "00/00/0000"
        Me.txtDDISCHARGE.Name = "txtDDISCHARGE"
        Me.txtDDISCHARGE.Size = New System.Drawing.Size(90, 25)
        Me.txtDDISCHARGE.TabIndex = 545
        Me.txtDDISCHARGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDDISCHARGE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDDISCHARGE.ValidatingType = GetType(Date)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(104, 21)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 17)
        Me.Label31.TabIndex = 546
        Me.Label31.Text = "วันที่จำหน่าย"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Button9)
        Me.TabPage7.Controls.Add(Me.txtCHILD_NAME)
        Me.TabPage7.Controls.Add(Me.Label95)
        Me.TabPage7.Controls.Add(Me.txtCHILD)
        Me.TabPage7.Controls.Add(Me.Label93)
        Me.TabPage7.Controls.Add(Me.Label94)
        Me.TabPage7.Controls.Add(Me.cmdDelChild)
        Me.TabPage7.Controls.Add(Me.cmdAddChild)
        Me.TabPage7.Controls.Add(Me.ListView3)
        Me.TabPage7.ImageIndex = 6
        Me.TabPage7.Location = New System.Drawing.Point(4, 26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(853, 502)
        Me.TabPage7.TabIndex = 7
        Me.TabPage7.Text = "ข้อมูลบุตร"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'txtCHILD_NAME
        '
        Me.txtCHILD_NAME.Location = New System.Drawing.Point(410, 28)
        Me.txtCHILD_NAME.Name = "txtCHILD_NAME"
        Me.txtCHILD_NAME.Size = New System.Drawing.Size(251, 25)
        Me.txtCHILD_NAME.TabIndex = 870
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(158, 32)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(113, 17)
        Me.Label95.TabIndex = 869
        Me.Label95.Text = "ใส่เลขที่บัตรประชาชน"
        '
        'txtCHILD
        '
        Me.txtCHILD.HidePromptOnLeave = True
        Me.txtCHILD.Location = New System.Drawing.Point(279, 28)
        Me.txtCHILD.Mask = "0000000000000"
        Me.txtCHILD.Name = "txtCHILD"
        Me.txtCHILD.Size = New System.Drawing.Size(128, 25)
        Me.txtCHILD.TabIndex = 868
        Me.txtCHILD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCHILD, "FATHER")
        '
        'Label93
        '
        Me.Label93.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(10, 469)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(43, 17)
        Me.Label93.TabIndex = 865
        Me.Label93.Text = "จำนวน"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(10, 32)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(62, 17)
        Me.Label94.TabIndex = 864
        Me.Label94.Text = "รายชื่อบุตร"
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(13, 60)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(825, 406)
        Me.ListView3.TabIndex = 863
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "a_person2.png")
        Me.ImageList1.Images.SetKeyName(1, "a_home2.png")
        Me.ImageList1.Images.SetKeyName(2, "a_city.png")
        Me.ImageList1.Images.SetKeyName(3, "a_drugallergy.png")
        Me.ImageList1.Images.SetKeyName(4, "a_card4.png")
        Me.ImageList1.Images.SetKeyName(5, "a_delete_all.png")
        Me.ImageList1.Images.SetKeyName(6, "a_child.png")
        Me.ImageList1.Images.SetKeyName(7, "a_woman.png")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(278, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 549
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 547
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(37, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 552
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    End Sub

End Class
