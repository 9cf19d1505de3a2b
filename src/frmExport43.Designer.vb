Partial Class frmExport43
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport43))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkClearPerson = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.cmdPrepare = New System.Windows.Forms.Button()
        Me.optNew = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.optUpdate = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.chkPersonService = New System.Windows.Forms.CheckBox()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkZipNoFolder = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkNOEdcode = New System.Windows.Forms.RadioButton()
        Me.chkANSI = New System.Windows.Forms.RadioButton()
        Me.chkUTF8 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.chkZipFolder = New System.Windows.Forms.RadioButton()
        Me.chkNHSO = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 47)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(347, 546)
        Me.ListView1.TabIndex = 744
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 17)
        Me.Label12.TabIndex = 745
        Me.Label12.Text = "เตรียมข้อมูลเพื่อส่งออก"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkClearPerson)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.cmdPrepare)
        Me.GroupBox1.Controls.Add(Me.optNew)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.optUpdate)
        Me.GroupBox1.Controls.Add(Me.optAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(365, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 170)
        Me.GroupBox1.TabIndex = 746
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดเงื่อนไขการส่งข้อมูล"
        '
        'chkClearPerson
        '
        Me.chkClearPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkClearPerson.AutoSize = True
        Me.chkClearPerson.Location = New System.Drawing.Point(483, 98)
        Me.chkClearPerson.Name = "chkClearPerson"
        Me.chkClearPerson.Size = New System.Drawing.Size(110, 21)
        Me.chkClearPerson.TabIndex = 825
        Me.chkClearPerson.Text = "Clear PERSON"
        Me.chkClearPerson.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(481, 27)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 25)
        Me.TextBox2.TabIndex = 820
        Me.TextBox2.Visible = False
        '
        'cmdPrepare
        '
        Me.cmdPrepare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrepare.Image = My.Resources.Resources.a_checkdata
        Me.cmdPrepare.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrepare.Location = New System.Drawing.Point(483, 122)
        Me.cmdPrepare.Name = "cmdPrepare"
        Me.cmdPrepare.Size = New System.Drawing.Size(122, 38)
        Me.cmdPrepare.TabIndex = 819
        Me.cmdPrepare.Text = "จัดเตรียมข้อมูล"
        Me.cmdPrepare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrepare.UseVisualStyleBackColor = True
        '
        'optNew
        '
        Me.optNew.AutoSize = True
        Me.optNew.Location = New System.Drawing.Point(41, 130)
        Me.optNew.Name = "optNew"
        Me.optNew.Size = New System.Drawing.Size(192, 21)
        Me.optNew.TabIndex = 818
        Me.optNew.Text = "ส่งออกรายใหม่และที่ปรับปรุงข้อมูล "
        Me.optNew.UseVisualStyleBackColor = True
        Me.optNew.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Location = New System.Drawing.Point(61, 79)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(414, 45)
        Me.Panel2.TabIndex = 817
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(215, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 17)
        Me.Label7.TabIndex = 814
        Me.Label7.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(263, 11)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker2.TabIndex = 815
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 17)
        Me.Label9.TabIndex = 812
        Me.Label9.Text = "ตั้งแต่วันที่"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(65, 11)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 813
        '
        'optUpdate
        '
        Me.optUpdate.AutoSize = True
        Me.optUpdate.Location = New System.Drawing.Point(41, 55)
        Me.optUpdate.Name = "optUpdate"
        Me.optUpdate.Size = New System.Drawing.Size(230, 21)
        Me.optUpdate.TabIndex = 1
        Me.optUpdate.Text = "ส่งออกตามวันที่รับบริการและปรับปรุงข้อมูล"
        Me.optUpdate.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(41, 31)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(94, 21)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "ส่งออกทั้งหมด"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'chkPersonService
        '
        Me.chkPersonService.AutoSize = True
        Me.chkPersonService.Location = New System.Drawing.Point(143, 17)
        Me.chkPersonService.Name = "chkPersonService"
        Me.chkPersonService.Size = New System.Drawing.Size(167, 21)
        Me.chkPersonService.TabIndex = 821
        Me.chkPersonService.Text = "เฉพาะ PERSON ที่รับบริการ"
        Me.chkPersonService.UseVisualStyleBackColor = True
        Me.chkPersonService.Visible = False
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.Image = My.Resources.Resources.a_export
        Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSend.Location = New System.Drawing.Point(481, 69)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(124, 38)
        Me.cmdSend.TabIndex = 820
        Me.cmdSend.Text = "    ส่งออก"
        Me.cmdSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(365, 363)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(611, 230)
        Me.ListView2.TabIndex = 747
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(362, 346)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 17)
        Me.Label1.TabIndex = 748
        Me.Label1.Text = "รายการข้อมูลที่ส่งออก"
        '
        'lblAmount
        '
        Me.lblAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(14, 596)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(43, 17)
        Me.lblAmount.TabIndex = 749
        Me.lblAmount.Text = "จำนวน"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkPersonService)
        Me.GroupBox2.Controls.Add(Me.chkZipNoFolder)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmdSave)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.cmdSend)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(365, 202)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(611, 130)
        Me.GroupBox2.TabIndex = 820
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "กำหนดเงื่อนไขการส่งออก"
        '
        'chkZipNoFolder
        '
        Me.chkZipNoFolder.AutoSize = True
        Me.chkZipNoFolder.Location = New System.Drawing.Point(361, 14)
        Me.chkZipNoFolder.Name = "chkZipNoFolder"
        Me.chkZipNoFolder.Size = New System.Drawing.Size(116, 21)
        Me.chkZipNoFolder.TabIndex = 819
        Me.chkZipNoFolder.Text = "ZIP ไม่มี FOLDER"
        Me.chkZipNoFolder.UseVisualStyleBackColor = True
        Me.chkZipNoFolder.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 17)
        Me.Label3.TabIndex = 825
        Me.Label3.Text = "ตำแหน่งที่เก็บไฟล์"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(481, 25)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 38)
        Me.cmdSave.TabIndex = 824
        Me.cmdSave.Text = "  กำหนดที่เก็บไฟล์"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(41, 38)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(414, 25)
        Me.TextBox1.TabIndex = 822
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkNOEdcode)
        Me.Panel3.Controls.Add(Me.chkANSI)
        Me.Panel3.Controls.Add(Me.chkUTF8)
        Me.Panel3.Location = New System.Drawing.Point(41, 58)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(366, 35)
        Me.Panel3.TabIndex = 821
        '
        'chkNOEdcode
        '
        Me.chkNOEdcode.AutoSize = True
        Me.chkNOEdcode.Location = New System.Drawing.Point(265, 10)
        Me.chkNOEdcode.Name = "chkNOEdcode"
        Me.chkNOEdcode.Size = New System.Drawing.Size(96, 21)
        Me.chkNOEdcode.TabIndex = 2
        Me.chkNOEdcode.Text = "ไม่ Encoding"
        Me.chkNOEdcode.UseVisualStyleBackColor = True
        Me.chkNOEdcode.Visible = False
        '
        'chkANSI
        '
        Me.chkANSI.AutoSize = True
        Me.chkANSI.Enabled = False
        Me.chkANSI.Location = New System.Drawing.Point(136, 10)
        Me.chkANSI.Name = "chkANSI"
        Me.chkANSI.Size = New System.Drawing.Size(54, 21)
        Me.chkANSI.TabIndex = 1
        Me.chkANSI.Text = "ANSI"
        Me.chkANSI.UseVisualStyleBackColor = True
        '
        'chkUTF8
        '
        Me.chkUTF8.AutoSize = True
        Me.chkUTF8.Checked = True
        Me.chkUTF8.Location = New System.Drawing.Point(6, 10)
        Me.chkUTF8.Name = "chkUTF8"
        Me.chkUTF8.Size = New System.Drawing.Size(55, 21)
        Me.chkUTF8.TabIndex = 0
        Me.chkUTF8.TabStop = True
        Me.chkUTF8.Text = "UTF8"
        Me.chkUTF8.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.chkZipFolder)
        Me.Panel1.Location = New System.Drawing.Point(41, 92)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 34)
        Me.Panel1.TabIndex = 817
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(101, 21)
        Me.RadioButton1.TabIndex = 820
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ZIP for HDC2"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'chkZipFolder
        '
        Me.chkZipFolder.AutoSize = True
        Me.chkZipFolder.Location = New System.Drawing.Point(136, 12)
        Me.chkZipFolder.Name = "chkZipFolder"
        Me.chkZipFolder.Size = New System.Drawing.Size(104, 21)
        Me.chkZipFolder.TabIndex = 818
        Me.chkZipFolder.Text = "ZIP มี FOLDER"
        Me.chkZipFolder.UseVisualStyleBackColor = True
        '
        'chkNHSO
        '
        Me.chkNHSO.AutoSize = True
        Me.chkNHSO.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkNHSO.Location = New System.Drawing.Point(94, 26)
        Me.chkNHSO.Name = "chkNHSO"
        Me.chkNHSO.Size = New System.Drawing.Size(75, 21)
        Me.chkNHSO.TabIndex = 822
        Me.chkNHSO.Text = "ส่ง สปสช."
        Me.chkNHSO.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(365, 596)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 821
        Me.Label2.Text = "จำนวน"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(134, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 17)
        Me.Label4.TabIndex = 822
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(889, 342)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(87, 21)
        Me.CheckBox1.TabIndex = 823
        Me.CheckBox1.Text = "แสดงทั้งหมด"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAll.Location = New System.Drawing.Point(12, 26)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(76, 21)
        Me.chkAll.TabIndex = 824
        Me.chkAll.Text = "ส่งทุกแฟ้ม"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'frmExport43
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 620)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.chkNHSO)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExport43"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ส่งออก 43 แฟ้ม"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
End Class
