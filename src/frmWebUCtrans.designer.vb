<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebUCtrans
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebUCtrans))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCardSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtDDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.cmdDDEATH = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(12, 12)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(23, 22)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(960, 578)
        Me.WebBrowser1.TabIndex = 2
        '
        'Timer1
        '
        '
        'cmdCardSave
        '
        Me.cmdCardSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCardSave.Image = My.Resources.Resources.key
        Me.cmdCardSave.Location = New System.Drawing.Point(132, 604)
        Me.cmdCardSave.Name = "cmdCardSave"
        Me.cmdCardSave.Size = New System.Drawing.Size(165, 40)
        Me.cmdCardSave.TabIndex = 680
        Me.cmdCardSave.Text = "ใส่ Username Password"
        Me.cmdCardSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCardSave.UseVisualStyleBackColor = True
        Me.cmdCardSave.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = My.Resources.Resources.a_person2
        Me.Button1.Location = New System.Drawing.Point(12, 603)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 40)
        Me.Button1.TabIndex = 681
        Me.Button1.Text = "ใส่เลข 13 หลัก"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtDDEATH
        '
        Me.txtDDEATH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDDEATH.Location = New System.Drawing.Point(791, 603)
        Me.txtDDEATH.Mask = "00/00/0000"
        Me.txtDDEATH.Name = "txtDDEATH"
        Me.txtDDEATH.Size = New System.Drawing.Size(90, 22)
        Me.txtDDEATH.TabIndex = 682
        Me.txtDDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDDEATH.ValidatingType = GetType(Date)
        '
        'Label87
        '
        Me.Label87.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(686, 606)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(99, 14)
        Me.Label87.TabIndex = 683
        Me.Label87.Text = "บันทึกวันที่เสียชีวิต"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = My.Resources.Resources.a_save
        Me.Button2.Location = New System.Drawing.Point(923, 603)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(49, 49)
        Me.Button2.TabIndex = 686
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker7.Location = New System.Drawing.Point(764, 630)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(153, 22)
        Me.DateTimePicker7.TabIndex = 685
        Me.DateTimePicker7.Visible = False
        '
        'cmdDDEATH
        '
        Me.cmdDDEATH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDDEATH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDDEATH.Image = My.Resources.Resources.c_calenda
        Me.cmdDDEATH.Location = New System.Drawing.Point(887, 603)
        Me.cmdDDEATH.Name = "cmdDDEATH"
        Me.cmdDDEATH.Size = New System.Drawing.Size(30, 23)
        Me.cmdDDEATH.TabIndex = 684
        Me.cmdDDEATH.UseVisualStyleBackColor = True
        '
        'frmWebUCtrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 655)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DateTimePicker7)
        Me.Controls.Add(Me.txtDDEATH)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.cmdDDEATH)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdCardSave)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWebUCtrans"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "เว็บประวัติสิทธิ สปสช."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdCardSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDDEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdDDEATH As System.Windows.Forms.Button
End Class
