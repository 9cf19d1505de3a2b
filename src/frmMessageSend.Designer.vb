<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageSend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessageSend))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.cboHosp = New System.Windows.Forms.ComboBox
        Me.txtHospcode = New System.Windows.Forms.TextBox
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtDataSend = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.cboHosp)
        Me.GroupBox2.Controls.Add(Me.txtHospcode)
        Me.GroupBox2.Controls.Add(Me.Label158)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtUserName)
        Me.GroupBox2.Controls.Add(Me.txtDataSend)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(483, 262)
        Me.GroupBox2.TabIndex = 1102
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การส่งข้อความ"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(220, 22)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(90, 21)
        Me.RadioButton2.TabIndex = 1105
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "รพ.สต./PCU"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(125, 23)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 21)
        Me.RadioButton1.TabIndex = 1104
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "โรงพยาบาล"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'cboHosp
        '
        Me.cboHosp.BackColor = System.Drawing.Color.White
        Me.cboHosp.DropDownWidth = 316
        Me.cboHosp.FormattingEnabled = True
        Me.cboHosp.Location = New System.Drawing.Point(91, 50)
        Me.cboHosp.Name = "cboHosp"
        Me.cboHosp.Size = New System.Drawing.Size(376, 25)
        Me.cboHosp.TabIndex = 1103
        '
        'txtHospcode
        '
        Me.txtHospcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHospcode.Location = New System.Drawing.Point(21, 50)
        Me.txtHospcode.Name = "txtHospcode"
        Me.txtHospcode.Size = New System.Drawing.Size(64, 25)
        Me.txtHospcode.TabIndex = 1102
        Me.txtHospcode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(19, 23)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(93, 17)
        Me.Label158.TabIndex = 1101
        Me.Label158.Text = "เลือกหน่วยบริการ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 17)
        Me.Label5.TabIndex = 1099
        Me.Label5.Text = "ผู้ส่งข้อความ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 17)
        Me.Label4.TabIndex = 1099
        Me.Label4.Text = "รายละเอียด"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(18, 220)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(449, 25)
        Me.txtUserName.TabIndex = 1098
        '
        'txtDataSend
        '
        Me.txtDataSend.Location = New System.Drawing.Point(18, 109)
        Me.txtDataSend.Multiline = True
        Me.txtDataSend.Name = "txtDataSend"
        Me.txtDataSend.Size = New System.Drawing.Size(449, 88)
        Me.txtDataSend.TabIndex = 1098
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = Global.FenvaTro.My.Resources.Resources.c_meaasge1
        Me.cmdSave.Location = New System.Drawing.Point(392, 282)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(103, 33)
        Me.cmdSave.TabIndex = 1100
        Me.cmdSave.Text = "ส่งข้อความ"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmMessageSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 327)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmMessageSend"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบการส่งข้อความ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtDataSend As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cboHosp As System.Windows.Forms.ComboBox
    Friend WithEvents txtHospcode As System.Windows.Forms.TextBox
    Friend WithEvents Label158 As System.Windows.Forms.Label
End Class
