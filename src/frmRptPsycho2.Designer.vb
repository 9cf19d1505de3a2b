<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptPsycho2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptPsycho2))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdPrint1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optNew = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optF0 = New System.Windows.Forms.RadioButton()
        Me.optF15 = New System.Windows.Forms.RadioButton()
        Me.optF14 = New System.Windows.Forms.RadioButton()
        Me.optF13 = New System.Windows.Forms.RadioButton()
        Me.optF12 = New System.Windows.Forms.RadioButton()
        Me.optF11 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optF10 = New System.Windows.Forms.RadioButton()
        Me.optF9 = New System.Windows.Forms.RadioButton()
        Me.optF8 = New System.Windows.Forms.RadioButton()
        Me.optF7 = New System.Windows.Forms.RadioButton()
        Me.optF6 = New System.Windows.Forms.RadioButton()
        Me.optF5 = New System.Windows.Forms.RadioButton()
        Me.optF4 = New System.Windows.Forms.RadioButton()
        Me.optF3 = New System.Windows.Forms.RadioButton()
        Me.optF2 = New System.Windows.Forms.RadioButton()
        Me.optF1 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(262, 12)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(647, 557)
        Me.ListView1.TabIndex = 861
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdPrint1
        '
        Me.cmdPrint1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrint1.Image = My.Resources.Resources.a_print
        Me.cmdPrint1.Location = New System.Drawing.Point(788, 575)
        Me.cmdPrint1.Name = "cmdPrint1"
        Me.cmdPrint1.Size = New System.Drawing.Size(121, 37)
        Me.cmdPrint1.TabIndex = 862
        Me.cmdPrint1.Text = "พิมพ์"
        Me.cmdPrint1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrint1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optNew)
        Me.GroupBox1.Controls.Add(Me.optAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 87)
        Me.GroupBox1.TabIndex = 863
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "แสดงจำนวน"
        '
        'optNew
        '
        Me.optNew.AutoSize = True
        Me.optNew.Location = New System.Drawing.Point(13, 53)
        Me.optNew.Name = "optNew"
        Me.optNew.Size = New System.Drawing.Size(93, 21)
        Me.optNew.TabIndex = 865
        Me.optNew.TabStop = True
        Me.optNew.Text = "เฉพาะรายใหม่"
        Me.optNew.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(13, 29)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(61, 21)
        Me.optAll.TabIndex = 864
        Me.optAll.TabStop = True
        Me.optAll.Text = "ทั้งหมด"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optF0)
        Me.GroupBox2.Controls.Add(Me.optF15)
        Me.GroupBox2.Controls.Add(Me.optF14)
        Me.GroupBox2.Controls.Add(Me.optF13)
        Me.GroupBox2.Controls.Add(Me.optF12)
        Me.GroupBox2.Controls.Add(Me.optF11)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optF10)
        Me.GroupBox2.Controls.Add(Me.optF9)
        Me.GroupBox2.Controls.Add(Me.optF8)
        Me.GroupBox2.Controls.Add(Me.optF7)
        Me.GroupBox2.Controls.Add(Me.optF6)
        Me.GroupBox2.Controls.Add(Me.optF5)
        Me.GroupBox2.Controls.Add(Me.optF4)
        Me.GroupBox2.Controls.Add(Me.optF3)
        Me.GroupBox2.Controls.Add(Me.optF2)
        Me.GroupBox2.Controls.Add(Me.optF1)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(246, 464)
        Me.GroupBox2.TabIndex = 866
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เงื่อนไข"
        '
        'optF0
        '
        Me.optF0.AutoSize = True
        Me.optF0.Checked = True
        Me.optF0.Location = New System.Drawing.Point(13, 33)
        Me.optF0.Name = "optF0"
        Me.optF0.Size = New System.Drawing.Size(61, 21)
        Me.optF0.TabIndex = 866
        Me.optF0.TabStop = True
        Me.optF0.Text = "ทั้งหมด"
        Me.optF0.UseVisualStyleBackColor = True
        '
        'optF15
        '
        Me.optF15.AutoSize = True
        Me.optF15.Location = New System.Drawing.Point(13, 426)
        Me.optF15.Name = "optF15"
        Me.optF15.Size = New System.Drawing.Size(150, 21)
        Me.optF15.TabIndex = 879
        Me.optF15.Text = "พฤติกรรม+อื่น (F90-99)"
        Me.optF15.UseVisualStyleBackColor = True
        '
        'optF14
        '
        Me.optF14.AutoSize = True
        Me.optF14.Location = New System.Drawing.Point(13, 402)
        Me.optF14.Name = "optF14"
        Me.optF14.Size = New System.Drawing.Size(130, 21)
        Me.optF14.TabIndex = 878
        Me.optF14.Text = "พัฒนาการ (F80-89)"
        Me.optF14.UseVisualStyleBackColor = True
        '
        'optF13
        '
        Me.optF13.AutoSize = True
        Me.optF13.Location = New System.Drawing.Point(13, 378)
        Me.optF13.Name = "optF13"
        Me.optF13.Size = New System.Drawing.Size(134, 21)
        Me.optF13.TabIndex = 877
        Me.optF13.Text = "บุคลิกภาพ (F60-F69)"
        Me.optF13.UseVisualStyleBackColor = True
        '
        'optF12
        '
        Me.optF12.AutoSize = True
        Me.optF12.Location = New System.Drawing.Point(13, 354)
        Me.optF12.Name = "optF12"
        Me.optF12.Size = New System.Drawing.Size(107, 21)
        Me.optF12.TabIndex = 876
        Me.optF12.Text = "จิตใจ (F50-F59)"
        Me.optF12.UseVisualStyleBackColor = True
        '
        'optF11
        '
        Me.optF11.AutoSize = True
        Me.optF11.Location = New System.Drawing.Point(13, 330)
        Me.optF11.Name = "optF11"
        Me.optF11.Size = New System.Drawing.Size(109, 21)
        Me.optF11.TabIndex = 875
        Me.optF11.Text = "สมอง (F00-F09)"
        Me.optF11.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 310)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 17)
        Me.Label1.TabIndex = 874
        Me.Label1.Text = "ผู้มีปัญหาสุขภาพจิตอื่นๆ"
        '
        'optF10
        '
        Me.optF10.AutoSize = True
        Me.optF10.Location = New System.Drawing.Point(13, 273)
        Me.optF10.Name = "optF10"
        Me.optF10.Size = New System.Drawing.Size(151, 21)
        Me.optF10.TabIndex = 873
        Me.optF10.Text = "ผู้ติดสารเสพติด (F10-19)"
        Me.optF10.UseVisualStyleBackColor = True
        '
        'optF9
        '
        Me.optF9.AutoSize = True
        Me.optF9.Location = New System.Drawing.Point(13, 249)
        Me.optF9.Name = "optF9"
        Me.optF9.Size = New System.Drawing.Size(127, 21)
        Me.optF9.TabIndex = 872
        Me.optF9.Text = "โรคลมชัก (G40-41)"
        Me.optF9.UseVisualStyleBackColor = True
        '
        'optF8
        '
        Me.optF8.AutoSize = True
        Me.optF8.Location = New System.Drawing.Point(13, 225)
        Me.optF8.Name = "optF8"
        Me.optF8.Size = New System.Drawing.Size(134, 21)
        Me.optF8.TabIndex = 871
        Me.optF8.Text = "ปัญญาอ่อน (F70-79)"
        Me.optF8.UseVisualStyleBackColor = True
        '
        'optF7
        '
        Me.optF7.AutoSize = True
        Me.optF7.Location = New System.Drawing.Point(13, 201)
        Me.optF7.Name = "optF7"
        Me.optF7.Size = New System.Drawing.Size(217, 21)
        Me.optF7.TabIndex = 870
        Me.optF7.Text = "โรคซึมเศร้า (F32,F33,F34.1,F38-F39)"
        Me.optF7.UseVisualStyleBackColor = True
        '
        'optF6
        '
        Me.optF6.AutoSize = True
        Me.optF6.Location = New System.Drawing.Point(13, 177)
        Me.optF6.Name = "optF6"
        Me.optF6.Size = New System.Drawing.Size(171, 21)
        Me.optF6.TabIndex = 869
        Me.optF6.Text = "โรคซึมเศร้า (F30-F31,F34.0)"
        Me.optF6.UseVisualStyleBackColor = True
        '
        'optF5
        '
        Me.optF5.AutoSize = True
        Me.optF5.Location = New System.Drawing.Point(13, 153)
        Me.optF5.Name = "optF5"
        Me.optF5.Size = New System.Drawing.Size(140, 21)
        Me.optF5.TabIndex = 868
        Me.optF5.Text = "โรควิตกกังวล (F40-48)"
        Me.optF5.UseVisualStyleBackColor = True
        '
        'optF4
        '
        Me.optF4.AutoSize = True
        Me.optF4.Location = New System.Drawing.Point(13, 129)
        Me.optF4.Name = "optF4"
        Me.optF4.Size = New System.Drawing.Size(109, 21)
        Me.optF4.TabIndex = 867
        Me.optF4.Text = "โรคจิต (F20-29)"
        Me.optF4.UseVisualStyleBackColor = True
        '
        'optF3
        '
        Me.optF3.AutoSize = True
        Me.optF3.Location = New System.Drawing.Point(13, 105)
        Me.optF3.Name = "optF3"
        Me.optF3.Size = New System.Drawing.Size(168, 21)
        Me.optF3.TabIndex = 866
        Me.optF3.Text = "พยายามฆ่าตัวตาย (X60-69)"
        Me.optF3.UseVisualStyleBackColor = True
        '
        'optF2
        '
        Me.optF2.AutoSize = True
        Me.optF2.Location = New System.Drawing.Point(13, 81)
        Me.optF2.Name = "optF2"
        Me.optF2.Size = New System.Drawing.Size(136, 21)
        Me.optF2.TabIndex = 865
        Me.optF2.Text = "ฆ่าตัวตายสำเร็จ (X84)"
        Me.optF2.UseVisualStyleBackColor = True
        '
        'optF1
        '
        Me.optF1.AutoSize = True
        Me.optF1.Location = New System.Drawing.Point(13, 57)
        Me.optF1.Name = "optF1"
        Me.optF1.Size = New System.Drawing.Size(142, 21)
        Me.optF1.TabIndex = 864
        Me.optF1.Text = "คัดกรองซึมเศร้า (Z133)"
        Me.optF1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(259, 586)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 17)
        Me.Label7.TabIndex = 867
        Me.Label7.Text = "จำนวน"
        '
        'frmRptPsycho2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 622)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPrint1)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptPsycho2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายชื่อผู้ที่มารับบริการทางสุขภาพจิต"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdPrint1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optNew As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optF15 As System.Windows.Forms.RadioButton
    Friend WithEvents optF14 As System.Windows.Forms.RadioButton
    Friend WithEvents optF13 As System.Windows.Forms.RadioButton
    Friend WithEvents optF12 As System.Windows.Forms.RadioButton
    Friend WithEvents optF11 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optF10 As System.Windows.Forms.RadioButton
    Friend WithEvents optF9 As System.Windows.Forms.RadioButton
    Friend WithEvents optF8 As System.Windows.Forms.RadioButton
    Friend WithEvents optF7 As System.Windows.Forms.RadioButton
    Friend WithEvents optF6 As System.Windows.Forms.RadioButton
    Friend WithEvents optF5 As System.Windows.Forms.RadioButton
    Friend WithEvents optF4 As System.Windows.Forms.RadioButton
    Friend WithEvents optF3 As System.Windows.Forms.RadioButton
    Friend WithEvents optF2 As System.Windows.Forms.RadioButton
    Friend WithEvents optF1 As System.Windows.Forms.RadioButton
    Friend WithEvents optF0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
