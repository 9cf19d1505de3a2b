Partial Class frmService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmService))
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label103.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Black
        Me.Label103.Location = New System.Drawing.Point(342, 99)
        Me.Label103.Name = "Label103"
        Me.Label103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label103.Size = New System.Drawing.Size(48, 17)
        Me.Label103.TabIndex = 890
        Me.Label103.Text = "ประเภท "
        '
        'STATUS_NHSO
        '
        Me.STATUS_NHSO.AutoSize = True
        Me.STATUS_NHSO.ForeColor = System.Drawing.Color.Blue
        Me.STATUS_NHSO.Location = New System.Drawing.Point(354, 53)
        Me.STATUS_NHSO.Name = "STATUS_NHSO"
        Me.STATUS_NHSO.Size = New System.Drawing.Size(53, 17)
        Me.STATUS_NHSO.TabIndex = 888
        Me.STATUS_NHSO.Text = "Label23"
        Me.STATUS_NHSO.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(287, 5)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 25)
        Me.TextBox3.TabIndex = 887
        Me.TextBox3.Visible = False
        '
        'cmdRight
        '
        Me.cmdRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRight.Image = My.Resources.Resources.a_nhso
        Me.cmdRight.Location = New System.Drawing.Point(413, 76)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(40, 40)
        Me.cmdRight.TabIndex = 774
        Me.cmdRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(201, 99)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(50, 17)
        Me.Label29.TabIndex = 685
        Me.Label29.Text = "หมดอายุ"
        '
        'lblINTYPE_OLD
        '
        Me.lblINTYPE_OLD.AutoSize = True
        Me.lblINTYPE_OLD.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_OLD.Location = New System.Drawing.Point(72, 40)
        Me.lblINTYPE_OLD.Name = "lblINTYPE_OLD"
        Me.lblINTYPE_OLD.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_OLD.TabIndex = 684
        Me.lblINTYPE_OLD.Text = "Label23"
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.AutoSize = True
        Me.lblINTYPE_NEW.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(95, 21)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_NEW.TabIndex = 683
        Me.lblINTYPE_NEW.Text = "Label23"
        '
        'lblSUB
        '
        Me.lblSUB.AutoSize = True
        Me.lblSUB.ForeColor = System.Drawing.Color.Blue
        Me.lblSUB.Location = New System.Drawing.Point(128, 79)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(53, 17)
        Me.lblSUB.TabIndex = 682
        Me.lblSUB.Text = "Label23"
        '
        'lblMAIN
        '
        Me.lblMAIN.AutoSize = True
        Me.lblMAIN.ForeColor = System.Drawing.Color.Blue
        Me.lblMAIN.Location = New System.Drawing.Point(128, 60)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(53, 17)
        Me.lblMAIN.TabIndex = 681
        Me.lblMAIN.Text = "Label23"
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_SERV.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(219, 17)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_SERV.TabIndex = 673
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        Me.cmdDATE_SERV.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label32.Location = New System.Drawing.Point(18, 189)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 17)
        Me.Label32.TabIndex = 682
        Me.Label32.Text = "การรับบริการ"
        '
        'optServPlace1
        '
        Me.optServPlace1.AutoSize = True
        Me.optServPlace1.Checked = True
        Me.optServPlace1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optServPlace1.Location = New System.Drawing.Point(96, 187)
        Me.optServPlace1.Name = "optServPlace1"
        Me.optServPlace1.Size = New System.Drawing.Size(100, 21)
        Me.optServPlace1.TabIndex = 683
        Me.optServPlace1.TabStop = True
        Me.optServPlace1.Text = "ในหน่วยบริการ"
        Me.optServPlace1.UseVisualStyleBackColor = True
        '
        'optServPlace2
        '
        Me.optServPlace2.AutoSize = True
        Me.optServPlace2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optServPlace2.Location = New System.Drawing.Point(194, 187)
        Me.optServPlace2.Name = "optServPlace2"
        Me.optServPlace2.Size = New System.Drawing.Size(109, 21)
        Me.optServPlace2.TabIndex = 684
        Me.optServPlace2.Text = "นอกหน่วยบริการ"
        Me.optServPlace2.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(13, 214)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 17)
        Me.Label33.TabIndex = 685
        Me.Label33.Text = "แผนกที่บริการ"
        '
        'cboCILNIC
        '
        Me.cboCILNIC.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboCILNIC.FormattingEnabled = True
        Me.cboCILNIC.Location = New System.Drawing.Point(147, 209)
        Me.cboCILNIC.Name = "cboCILNIC"
        Me.cboCILNIC.Size = New System.Drawing.Size(253, 25)
        Me.cboCILNIC.TabIndex = 686
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(188, 159)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker1.TabIndex = 770
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(29, 240)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 771
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(95, 237)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(89, 25)
        Me.txtPROVIDER.TabIndex = 772
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(191, 237)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(209, 25)
        Me.cboPROVIDER.TabIndex = 773
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'frmService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1031, 719)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.txtCLINIC)
        Me.Controls.Add(Me.cboCILNIC)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.optServPlace2)
        Me.Controls.Add(Me.optServPlace1)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtTIME_SERV)
        Me.Controls.Add(Me.txtDATE_SERV)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmService"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการให้บริการ -- กด F1 หากต้องการบันทึกบริการ -- กด F10 ดูข้อมูล e" & _
    "rror SSOP , CSCD  --กด F11 ตรวจสอบสิทธิ สปสช. -- กด F12 หากต้องการบันทึกรายต่อไป"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PicSdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.txtProcedAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PanelReferOut.ResumeLayout(False)
        Me.PanelReferOut.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picAlcohol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSmoke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
