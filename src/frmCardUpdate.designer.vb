<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCardUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCardUpdate))
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.optSelect2 = New System.Windows.Forms.RadioButton()
        Me.optSelect3 = New System.Windows.Forms.RadioButton()
        Me.optSelect1 = New System.Windows.Forms.RadioButton()
        Me.optSelect4 = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.txtFilename2 = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdGroupCheck = New System.Windows.Forms.Button()
        Me.cmdResult = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.cmdImportCID = New System.Windows.Forms.Button()
        Me.cmdExportCID = New System.Windows.Forms.Button()
        Me.cmdCleansing = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 17)
        Me.Label16.TabIndex = 857
        Me.Label16.Text = "รายชื่อผู้มีสิทธิประเภทต่างๆ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(11, 63)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(799, 537)
        Me.ListView1.TabIndex = 856
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(440, 609)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 17)
        Me.Label23.TabIndex = 872
        Me.Label23.Text = "เสียชีวิตแล้ว"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.LightPink
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel5.Location = New System.Drawing.Point(415, 606)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(19, 19)
        Me.Panel5.TabIndex = 871
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(677, 609)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 17)
        Me.Label21.TabIndex = 868
        Me.Label21.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(655, 606)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(19, 19)
        Me.Panel3.TabIndex = 867
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 609)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 17)
        Me.Label17.TabIndex = 866
        Me.Label17.Text = "จำนวน"
        '
        'optSelect2
        '
        Me.optSelect2.AutoSize = True
        Me.optSelect2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optSelect2.Location = New System.Drawing.Point(109, 12)
        Me.optSelect2.Name = "optSelect2"
        Me.optSelect2.Size = New System.Drawing.Size(148, 21)
        Me.optSelect2.TabIndex = 878
        Me.optSelect2.TabStop = True
        Me.optSelect2.Text = "ยังไม่บันทึกในแฟ้ม CARD"
        Me.optSelect2.UseVisualStyleBackColor = True
        '
        'optSelect3
        '
        Me.optSelect3.AutoSize = True
        Me.optSelect3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optSelect3.Location = New System.Drawing.Point(264, 12)
        Me.optSelect3.Name = "optSelect3"
        Me.optSelect3.Size = New System.Drawing.Size(128, 21)
        Me.optSelect3.TabIndex = 877
        Me.optSelect3.TabStop = True
        Me.optSelect3.Text = "เฉพาะในแฟ้ม CARD"
        Me.optSelect3.UseVisualStyleBackColor = True
        '
        'optSelect1
        '
        Me.optSelect1.AutoSize = True
        Me.optSelect1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optSelect1.Location = New System.Drawing.Point(10, 12)
        Me.optSelect1.Name = "optSelect1"
        Me.optSelect1.Size = New System.Drawing.Size(86, 21)
        Me.optSelect1.TabIndex = 876
        Me.optSelect1.TabStop = True
        Me.optSelect1.Text = "แสดงทั้งหมด"
        Me.optSelect1.UseVisualStyleBackColor = True
        '
        'optSelect4
        '
        Me.optSelect4.AutoSize = True
        Me.optSelect4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optSelect4.Location = New System.Drawing.Point(391, 12)
        Me.optSelect4.Name = "optSelect4"
        Me.optSelect4.Size = New System.Drawing.Size(164, 21)
        Me.optSelect4.TabIndex = 879
        Me.optSelect4.TabStop = True
        Me.optSelect4.Text = "เฉพาะที่ไม่ผ่านการตรวจสอบ"
        Me.optSelect4.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(542, 609)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(109, 17)
        Me.Label22.TabIndex = 882
        Me.Label22.Text = "ยังไม่มีในแฟ้ม CARD"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Yellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(520, 606)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(19, 19)
        Me.Panel4.TabIndex = 881
        '
        'txtFilename
        '
        Me.txtFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename.Location = New System.Drawing.Point(865, 504)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(121, 23)
        Me.txtFilename.TabIndex = 883
        Me.txtFilename.Visible = False
        '
        'txtFilename2
        '
        Me.txtFilename2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilename2.Location = New System.Drawing.Point(865, 532)
        Me.txtFilename2.Name = "txtFilename2"
        Me.txtFilename2.Size = New System.Drawing.Size(121, 23)
        Me.txtFilename2.TabIndex = 884
        Me.txtFilename2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(862, 476)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(124, 23)
        Me.TextBox1.TabIndex = 886
        Me.TextBox1.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(814, 261)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(181, 23)
        Me.ProgressBar1.TabIndex = 888
        '
        'cmdGroupCheck
        '
        Me.cmdGroupCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGroupCheck.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdGroupCheck.Image = My.Resources.Resources.nhso1
        Me.cmdGroupCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGroupCheck.Location = New System.Drawing.Point(814, 219)
        Me.cmdGroupCheck.Name = "cmdGroupCheck"
        Me.cmdGroupCheck.Size = New System.Drawing.Size(181, 36)
        Me.cmdGroupCheck.TabIndex = 887
        Me.cmdGroupCheck.Text = "  ตรวจสอบสิทธิแบบกลุ่ม"
        Me.cmdGroupCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGroupCheck.UseVisualStyleBackColor = True
        '
        'cmdResult
        '
        Me.cmdResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResult.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdResult.Image = My.Resources.Resources.a_check
        Me.cmdResult.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdResult.Location = New System.Drawing.Point(814, 180)
        Me.cmdResult.Name = "cmdResult"
        Me.cmdResult.Size = New System.Drawing.Size(181, 36)
        Me.cmdResult.TabIndex = 885
        Me.cmdResult.Text = "   ผลการตรวจสอบสิทธิ"
        Me.cmdResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdResult.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdProcess.Image = My.Resources.Resources.a_process
        Me.cmdProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProcess.Location = New System.Drawing.Point(814, 63)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(181, 36)
        Me.cmdProcess.TabIndex = 880
        Me.cmdProcess.Text = "        ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'cmdImportCID
        '
        Me.cmdImportCID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImportCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdImportCID.Image = My.Resources.Resources.a_import
        Me.cmdImportCID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImportCID.Location = New System.Drawing.Point(814, 141)
        Me.cmdImportCID.Name = "cmdImportCID"
        Me.cmdImportCID.Size = New System.Drawing.Size(181, 36)
        Me.cmdImportCID.TabIndex = 875
        Me.cmdImportCID.Text = "นำเข้าข้อมูลเพื่อปรับปรุงสิทธิ"
        Me.cmdImportCID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdImportCID.UseVisualStyleBackColor = True
        '
        'cmdExportCID
        '
        Me.cmdExportCID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExportCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdExportCID.Image = My.Resources.Resources.a_export
        Me.cmdExportCID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExportCID.Location = New System.Drawing.Point(814, 102)
        Me.cmdExportCID.Name = "cmdExportCID"
        Me.cmdExportCID.Size = New System.Drawing.Size(181, 36)
        Me.cmdExportCID.TabIndex = 874
        Me.cmdExportCID.Text = "ส่งออก CID  เพื่อปรับปรุงสิทธิ"
        Me.cmdExportCID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExportCID.UseVisualStyleBackColor = True
        '
        'cmdCleansing
        '
        Me.cmdCleansing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCleansing.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdCleansing.Image = My.Resources.Resources.a_delete_all
        Me.cmdCleansing.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCleansing.Location = New System.Drawing.Point(816, 560)
        Me.cmdCleansing.Name = "cmdCleansing"
        Me.cmdCleansing.Size = New System.Drawing.Size(179, 40)
        Me.cmdCleansing.TabIndex = 889
        Me.cmdCleansing.Text = "         ล้างข้อมูลสิทธิ"
        Me.cmdCleansing.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCleansing.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.cboVillage)
        Me.GroupBox1.Controls.Add(Me.chkVill)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(816, 311)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(179, 187)
        Me.GroupBox1.TabIndex = 890
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "เงื่อนไขการตรวจสอบแบบกลุ่ม"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(14, 35)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(61, 21)
        Me.RadioButton3.TabIndex = 937
        Me.RadioButton3.Text = "ทั้งหมด"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(13, 148)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(142, 25)
        Me.cboVillage.TabIndex = 936
        '
        'chkVill
        '
        Me.chkVill.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVill.AutoSize = True
        Me.chkVill.Location = New System.Drawing.Point(14, 114)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 935
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(14, 83)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(64, 21)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ในเขตฯ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(14, 59)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(73, 21)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "นอกเขตฯ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'frmCardUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCleansing)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdGroupCheck)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdResult)
        Me.Controls.Add(Me.txtFilename2)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.optSelect4)
        Me.Controls.Add(Me.optSelect2)
        Me.Controls.Add(Me.optSelect3)
        Me.Controls.Add(Me.optSelect1)
        Me.Controls.Add(Me.cmdImportCID)
        Me.Controls.Add(Me.cmdExportCID)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCardUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ตรวจสอบและปรับปรุงข้อมูลสิทธิ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdExportCID As System.Windows.Forms.Button
    Friend WithEvents cmdImportCID As System.Windows.Forms.Button
    Friend WithEvents optSelect2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSelect3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSelect1 As System.Windows.Forms.RadioButton
    Friend WithEvents optSelect4 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdResult As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdGroupCheck As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCleansing As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
End Class
