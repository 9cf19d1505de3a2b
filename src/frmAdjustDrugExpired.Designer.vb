<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustDrugExpired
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustDrugExpired))
		Me.Label14 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.ListView1 = New System.Windows.Forms.ListView()
		Me.ListView2 = New System.Windows.Forms.ListView()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.cboUNIT1 = New System.Windows.Forms.ComboBox()
		Me.txtUNIT = New System.Windows.Forms.MaskedTextBox()
		Me.txtDATE_EXPIRED = New System.Windows.Forms.MaskedTextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.txtLOT_NO = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtDNAME = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.GroupBox1.SuspendLayout
		Me.SuspendLayout
		'
		'Label14
		'
		Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.Label14.AutoSize = true
		Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.Label14.Location = New System.Drawing.Point(12, 569)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(43, 17)
		Me.Label14.TabIndex = 943
		Me.Label14.Text = "จำนวน"
		'
		'Label2
		'
		Me.Label2.AutoSize = true
		Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.Label2.Location = New System.Drawing.Point(12, 7)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(59, 17)
		Me.Label2.TabIndex = 942
		Me.Label2.Text = "รายการยา"
		'
		'ListView1
		'
		Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.ListView1.FullRowSelect = true
		Me.ListView1.Location = New System.Drawing.Point(12, 24)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(420, 542)
		Me.ListView1.TabIndex = 941
		Me.ListView1.UseCompatibleStateImageBehavior = false
		'
		'ListView2
		'
		Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.ListView2.FullRowSelect = true
		Me.ListView2.Location = New System.Drawing.Point(438, 24)
		Me.ListView2.Name = "ListView2"
		Me.ListView2.Size = New System.Drawing.Size(462, 315)
		Me.ListView2.TabIndex = 944
		Me.ListView2.UseCompatibleStateImageBehavior = false
		'
		'Timer1
		'
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.Label8)
		Me.GroupBox1.Controls.Add(Me.cboUNIT1)
		Me.GroupBox1.Controls.Add(Me.txtUNIT)
		Me.GroupBox1.Controls.Add(Me.txtDATE_EXPIRED)
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.cmdSave)
		Me.GroupBox1.Controls.Add(Me.txtLOT_NO)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtDNAME)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(438, 370)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(462, 197)
		Me.GroupBox1.TabIndex = 950
		Me.GroupBox1.TabStop = false
		Me.GroupBox1.Text = "แก้ไขวันหมดอายุ/หน่วยยา"
		'
		'Label8
		'
		Me.Label8.AutoSize = true
		Me.Label8.Location = New System.Drawing.Point(51, 120)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(37, 17)
		Me.Label8.TabIndex = 953
		Me.Label8.Text = "หน่วย"
		'
		'cboUNIT1
		'
		Me.cboUNIT1.DropDownWidth = 140
		Me.cboUNIT1.FormattingEnabled = true
		Me.cboUNIT1.Location = New System.Drawing.Point(138, 117)
		Me.cboUNIT1.Name = "cboUNIT1"
		Me.cboUNIT1.Size = New System.Drawing.Size(131, 25)
		Me.cboUNIT1.TabIndex = 954
		'
		'txtUNIT
		'
		Me.txtUNIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
		Me.txtUNIT.HidePromptOnLeave = true
		Me.txtUNIT.Location = New System.Drawing.Point(92, 117)
		Me.txtUNIT.Mask = "000"
		Me.txtUNIT.Name = "txtUNIT"
		Me.txtUNIT.Size = New System.Drawing.Size(40, 25)
		Me.txtUNIT.TabIndex = 955
		Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
		'
		'txtDATE_EXPIRED
		'
		Me.txtDATE_EXPIRED.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
		Me.txtDATE_EXPIRED.Location = New System.Drawing.Point(92, 89)
		Me.txtDATE_EXPIRED.Mask = "00/00/0000"
		Me.txtDATE_EXPIRED.Name = "txtDATE_EXPIRED"
		Me.txtDATE_EXPIRED.Size = New System.Drawing.Size(90, 25)
		Me.txtDATE_EXPIRED.TabIndex = 951
		Me.txtDATE_EXPIRED.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtDATE_EXPIRED.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
		Me.txtDATE_EXPIRED.ValidatingType = GetType(Date)
		'
		'Label7
		'
		Me.Label7.AutoSize = true
		Me.Label7.Location = New System.Drawing.Point(16, 92)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(72, 17)
		Me.Label7.TabIndex = 952
		Me.Label7.Text = "วันที่หมดอายุ"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdSave
		'
		Me.cmdSave.Image = Global.FenvaTro.My.Resources.Resources.a_save
		Me.cmdSave.Location = New System.Drawing.Point(92, 148)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(91, 35)
		Me.cmdSave.TabIndex = 950
		Me.cmdSave.Text = "บันทึก "
		Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSave.UseVisualStyleBackColor = true
		'
		'txtLOT_NO
		'
		Me.txtLOT_NO.Location = New System.Drawing.Point(92, 61)
		Me.txtLOT_NO.Name = "txtLOT_NO"
		Me.txtLOT_NO.Size = New System.Drawing.Size(343, 25)
		Me.txtLOT_NO.TabIndex = 949
		'
		'Label4
		'
		Me.Label4.AutoSize = true
		Me.Label4.Location = New System.Drawing.Point(40, 64)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(48, 17)
		Me.Label4.TabIndex = 950
		Me.Label4.Text = "LOT ยา"
		'
		'txtDNAME
		'
		Me.txtDNAME.Location = New System.Drawing.Point(92, 30)
		Me.txtDNAME.Name = "txtDNAME"
		Me.txtDNAME.Size = New System.Drawing.Size(343, 25)
		Me.txtDNAME.TabIndex = 942
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.Location = New System.Drawing.Point(52, 33)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(36, 17)
		Me.Label1.TabIndex = 944
		Me.Label1.Text = "ชื่อยา"
		'
		'Label3
		'
		Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.Label3.AutoSize = true
		Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.Label3.Location = New System.Drawing.Point(435, 342)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(43, 17)
		Me.Label3.TabIndex = 951
		Me.Label3.Text = "จำนวน"
		'
		'frmAdjustDrugExpired
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(912, 599)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.ListView2)
		Me.Controls.Add(Me.Label14)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.ListView1)
		Me.Font = New System.Drawing.Font("Leelawadee UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Name = "frmAdjustDrugExpired"
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ปรับวันหมดอายุ คลังยาใน"
		Me.GroupBox1.ResumeLayout(false)
		Me.GroupBox1.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	Friend WithEvents ListView2 As System.Windows.Forms.ListView
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents txtLOT_NO As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtDATE_EXPIRED As System.Windows.Forms.MaskedTextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents cboUNIT1 As System.Windows.Forms.ComboBox
	Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
End Class
