<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRehabService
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRehabService))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtat_NO = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblat_DEVICE = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtat_DEVICE = New System.Windows.Forms.MaskedTextBox()
        Me.lblREHABCODE = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtREHABCODE = New System.Windows.Forms.MaskedTextBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtat_NO)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.lblat_DEVICE)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtat_DEVICE)
        Me.GroupBox2.Controls.Add(Me.lblREHABCODE)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtREHABCODE)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(778, 165)
        Me.GroupBox2.TabIndex = 807
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการฟื้นฟูสมรรถภาพ"
        '
        'txtat_NO
        '
        Me.txtat_NO.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtat_NO.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtat_NO.Location = New System.Drawing.Point(147, 95)
        Me.txtat_NO.Name = "txtat_NO"
        Me.txtat_NO.Size = New System.Drawing.Size(45, 23)
        Me.txtat_NO.TabIndex = 665
        Me.txtat_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(198, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(24, 17)
        Me.Label2.TabIndex = 819
        Me.Label2.Text = "ชิ้น"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(96, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(43, 17)
        Me.Label13.TabIndex = 818
        Me.Label13.Text = "จำนวน"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Image = My.Resources.Resources.a_search
        Me.Button2.Location = New System.Drawing.Point(594, 63)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 27)
        Me.Button2.TabIndex = 816
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblat_DEVICE
        '
        Me.lblat_DEVICE.BackColor = System.Drawing.SystemColors.Window
        Me.lblat_DEVICE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblat_DEVICE.Location = New System.Drawing.Point(225, 63)
        Me.lblat_DEVICE.Name = "lblat_DEVICE"
        Me.lblat_DEVICE.Size = New System.Drawing.Size(363, 24)
        Me.lblat_DEVICE.TabIndex = 815
        Me.lblat_DEVICE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(59, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(80, 17)
        Me.Label8.TabIndex = 814
        Me.Label8.Text = "อุปกรณ์ที่ได้รับ"
        '
        'txtat_DEVICE
        '
        Me.txtat_DEVICE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtat_DEVICE.HidePromptOnLeave = True
        Me.txtat_DEVICE.Location = New System.Drawing.Point(145, 65)
        Me.txtat_DEVICE.Mask = "0000"
        Me.txtat_DEVICE.Name = "txtat_DEVICE"
        Me.txtat_DEVICE.Size = New System.Drawing.Size(74, 23)
        Me.txtat_DEVICE.TabIndex = 813
        Me.txtat_DEVICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblREHABCODE
        '
        Me.lblREHABCODE.BackColor = System.Drawing.SystemColors.Window
        Me.lblREHABCODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREHABCODE.Location = New System.Drawing.Point(225, 33)
        Me.lblREHABCODE.Name = "lblREHABCODE"
        Me.lblREHABCODE.Size = New System.Drawing.Size(363, 24)
        Me.lblREHABCODE.TabIndex = 811
        Me.lblREHABCODE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = My.Resources.Resources.a_search
        Me.Button1.Location = New System.Drawing.Point(594, 30)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 27)
        Me.Button1.TabIndex = 812
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(122, 17)
        Me.Label4.TabIndex = 810
        Me.Label4.Text = "บริการฟื้นฟูสมรรถภาพ"
        '
        'txtREHABCODE
        '
        Me.txtREHABCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtREHABCODE.HidePromptOnLeave = True
        Me.txtREHABCODE.Location = New System.Drawing.Point(145, 34)
        Me.txtREHABCODE.Mask = "0000000"
        Me.txtREHABCODE.Name = "txtREHABCODE"
        Me.txtREHABCODE.Size = New System.Drawing.Size(74, 23)
        Me.txtREHABCODE.TabIndex = 809
        Me.txtREHABCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(147, 124)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(46, 23)
        Me.txtPROVIDER.TabIndex = 807
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(199, 124)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 23)
        Me.cboPROVIDER.TabIndex = 808
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(84, 128)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 15)
        Me.Label39.TabIndex = 806
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(658, 183)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(40, 31)
        Me.cmdSave.TabIndex = 817
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(750, 183)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDel.TabIndex = 818
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 197)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(138, 17)
        Me.Label42.TabIndex = 816
        Me.Label42.Text = "ข้อมูลการฟื้นฟูสมรรถภาพ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 220)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(778, 309)
        Me.ListView1.TabIndex = 815
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(704, 183)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdAdd.TabIndex = 819
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 532)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 17)
        Me.Label16.TabIndex = 820
        Me.Label16.Text = "จำนวน"
        '
        'frmRehabService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 555)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRehabService"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การให้บริการฟื้นฟูสภาพฯ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtat_NO As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblat_DEVICE As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtat_DEVICE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblREHABCODE As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtREHABCODE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
