<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutriConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNutriConfig))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Chk12 = New System.Windows.Forms.CheckBox
        Me.Chk11 = New System.Windows.Forms.CheckBox
        Me.Chk10 = New System.Windows.Forms.CheckBox
        Me.Chk9 = New System.Windows.Forms.CheckBox
        Me.Chk8 = New System.Windows.Forms.CheckBox
        Me.Chk7 = New System.Windows.Forms.CheckBox
        Me.Chk6 = New System.Windows.Forms.CheckBox
        Me.Chk5 = New System.Windows.Forms.CheckBox
        Me.Chk4 = New System.Windows.Forms.CheckBox
        Me.Chk3 = New System.Windows.Forms.CheckBox
        Me.Chk2 = New System.Windows.Forms.CheckBox
        Me.Chk1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chk2_12 = New System.Windows.Forms.CheckBox
        Me.chk2_11 = New System.Windows.Forms.CheckBox
        Me.chk2_10 = New System.Windows.Forms.CheckBox
        Me.chk2_9 = New System.Windows.Forms.CheckBox
        Me.chk2_8 = New System.Windows.Forms.CheckBox
        Me.chk2_7 = New System.Windows.Forms.CheckBox
        Me.chk2_6 = New System.Windows.Forms.CheckBox
        Me.chk2_5 = New System.Windows.Forms.CheckBox
        Me.chk2_4 = New System.Windows.Forms.CheckBox
        Me.chk2_3 = New System.Windows.Forms.CheckBox
        Me.chk2_2 = New System.Windows.Forms.CheckBox
        Me.chk2_1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk12)
        Me.GroupBox1.Controls.Add(Me.Chk11)
        Me.GroupBox1.Controls.Add(Me.Chk10)
        Me.GroupBox1.Controls.Add(Me.Chk9)
        Me.GroupBox1.Controls.Add(Me.Chk8)
        Me.GroupBox1.Controls.Add(Me.Chk7)
        Me.GroupBox1.Controls.Add(Me.Chk6)
        Me.GroupBox1.Controls.Add(Me.Chk5)
        Me.GroupBox1.Controls.Add(Me.Chk4)
        Me.GroupBox1.Controls.Add(Me.Chk3)
        Me.GroupBox1.Controls.Add(Me.Chk2)
        Me.GroupBox1.Controls.Add(Me.Chk1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "0 -5 ปี"
        '
        'Chk12
        '
        Me.Chk12.AutoSize = True
        Me.Chk12.Location = New System.Drawing.Point(356, 72)
        Me.Chk12.Name = "Chk12"
        Me.Chk12.Size = New System.Drawing.Size(47, 21)
        Me.Chk12.TabIndex = 11
        Me.Chk12.Text = "ธ.ค."
        Me.Chk12.UseVisualStyleBackColor = True
        '
        'Chk11
        '
        Me.Chk11.AutoSize = True
        Me.Chk11.Location = New System.Drawing.Point(292, 72)
        Me.Chk11.Name = "Chk11"
        Me.Chk11.Size = New System.Drawing.Size(49, 21)
        Me.Chk11.TabIndex = 10
        Me.Chk11.Text = "พ.ย."
        Me.Chk11.UseVisualStyleBackColor = True
        '
        'Chk10
        '
        Me.Chk10.AutoSize = True
        Me.Chk10.Location = New System.Drawing.Point(223, 72)
        Me.Chk10.Name = "Chk10"
        Me.Chk10.Size = New System.Drawing.Size(47, 21)
        Me.Chk10.TabIndex = 9
        Me.Chk10.Text = "ต.ค."
        Me.Chk10.UseVisualStyleBackColor = True
        '
        'Chk9
        '
        Me.Chk9.AutoSize = True
        Me.Chk9.Location = New System.Drawing.Point(160, 72)
        Me.Chk9.Name = "Chk9"
        Me.Chk9.Size = New System.Drawing.Size(47, 21)
        Me.Chk9.TabIndex = 8
        Me.Chk9.Text = "ก.ย."
        Me.Chk9.UseVisualStyleBackColor = True
        '
        'Chk8
        '
        Me.Chk8.AutoSize = True
        Me.Chk8.Location = New System.Drawing.Point(95, 72)
        Me.Chk8.Name = "Chk8"
        Me.Chk8.Size = New System.Drawing.Size(47, 21)
        Me.Chk8.TabIndex = 7
        Me.Chk8.Text = "ส.ค."
        Me.Chk8.UseVisualStyleBackColor = True
        '
        'Chk7
        '
        Me.Chk7.AutoSize = True
        Me.Chk7.Location = New System.Drawing.Point(31, 72)
        Me.Chk7.Name = "Chk7"
        Me.Chk7.Size = New System.Drawing.Size(47, 21)
        Me.Chk7.TabIndex = 6
        Me.Chk7.Text = "ก.ค."
        Me.Chk7.UseVisualStyleBackColor = True
        '
        'Chk6
        '
        Me.Chk6.AutoSize = True
        Me.Chk6.Location = New System.Drawing.Point(356, 32)
        Me.Chk6.Name = "Chk6"
        Me.Chk6.Size = New System.Drawing.Size(47, 21)
        Me.Chk6.TabIndex = 5
        Me.Chk6.Text = "มิ.ย."
        Me.Chk6.UseVisualStyleBackColor = True
        '
        'Chk5
        '
        Me.Chk5.AutoSize = True
        Me.Chk5.Location = New System.Drawing.Point(292, 32)
        Me.Chk5.Name = "Chk5"
        Me.Chk5.Size = New System.Drawing.Size(49, 21)
        Me.Chk5.TabIndex = 4
        Me.Chk5.Text = "พ.ค."
        Me.Chk5.UseVisualStyleBackColor = True
        '
        'Chk4
        '
        Me.Chk4.AutoSize = True
        Me.Chk4.Location = New System.Drawing.Point(223, 32)
        Me.Chk4.Name = "Chk4"
        Me.Chk4.Size = New System.Drawing.Size(50, 21)
        Me.Chk4.TabIndex = 3
        Me.Chk4.Text = "เม.ย."
        Me.Chk4.UseVisualStyleBackColor = True
        '
        'Chk3
        '
        Me.Chk3.AutoSize = True
        Me.Chk3.Location = New System.Drawing.Point(160, 32)
        Me.Chk3.Name = "Chk3"
        Me.Chk3.Size = New System.Drawing.Size(47, 21)
        Me.Chk3.TabIndex = 2
        Me.Chk3.Text = "มี.ค."
        Me.Chk3.UseVisualStyleBackColor = True
        '
        'Chk2
        '
        Me.Chk2.AutoSize = True
        Me.Chk2.Location = New System.Drawing.Point(95, 32)
        Me.Chk2.Name = "Chk2"
        Me.Chk2.Size = New System.Drawing.Size(49, 21)
        Me.Chk2.TabIndex = 1
        Me.Chk2.Text = "ก.พ."
        Me.Chk2.UseVisualStyleBackColor = True
        '
        'Chk1
        '
        Me.Chk1.AutoSize = True
        Me.Chk1.Location = New System.Drawing.Point(31, 32)
        Me.Chk1.Name = "Chk1"
        Me.Chk1.Size = New System.Drawing.Size(47, 21)
        Me.Chk1.TabIndex = 0
        Me.Chk1.Text = "ม.ค."
        Me.Chk1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chk2_12)
        Me.GroupBox2.Controls.Add(Me.chk2_11)
        Me.GroupBox2.Controls.Add(Me.chk2_10)
        Me.GroupBox2.Controls.Add(Me.chk2_9)
        Me.GroupBox2.Controls.Add(Me.chk2_8)
        Me.GroupBox2.Controls.Add(Me.chk2_7)
        Me.GroupBox2.Controls.Add(Me.chk2_6)
        Me.GroupBox2.Controls.Add(Me.chk2_5)
        Me.GroupBox2.Controls.Add(Me.chk2_4)
        Me.GroupBox2.Controls.Add(Me.chk2_3)
        Me.GroupBox2.Controls.Add(Me.chk2_2)
        Me.GroupBox2.Controls.Add(Me.chk2_1)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(436, 122)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "6 -18 ปี"
        '
        'chk2_12
        '
        Me.chk2_12.AutoSize = True
        Me.chk2_12.Location = New System.Drawing.Point(356, 72)
        Me.chk2_12.Name = "chk2_12"
        Me.chk2_12.Size = New System.Drawing.Size(47, 21)
        Me.chk2_12.TabIndex = 11
        Me.chk2_12.Text = "ธ.ค."
        Me.chk2_12.UseVisualStyleBackColor = True
        '
        'chk2_11
        '
        Me.chk2_11.AutoSize = True
        Me.chk2_11.Location = New System.Drawing.Point(292, 72)
        Me.chk2_11.Name = "chk2_11"
        Me.chk2_11.Size = New System.Drawing.Size(49, 21)
        Me.chk2_11.TabIndex = 10
        Me.chk2_11.Text = "พ.ย."
        Me.chk2_11.UseVisualStyleBackColor = True
        '
        'chk2_10
        '
        Me.chk2_10.AutoSize = True
        Me.chk2_10.Location = New System.Drawing.Point(223, 72)
        Me.chk2_10.Name = "chk2_10"
        Me.chk2_10.Size = New System.Drawing.Size(47, 21)
        Me.chk2_10.TabIndex = 9
        Me.chk2_10.Text = "ต.ค."
        Me.chk2_10.UseVisualStyleBackColor = True
        '
        'chk2_9
        '
        Me.chk2_9.AutoSize = True
        Me.chk2_9.Location = New System.Drawing.Point(160, 72)
        Me.chk2_9.Name = "chk2_9"
        Me.chk2_9.Size = New System.Drawing.Size(47, 21)
        Me.chk2_9.TabIndex = 8
        Me.chk2_9.Text = "ก.ย."
        Me.chk2_9.UseVisualStyleBackColor = True
        '
        'chk2_8
        '
        Me.chk2_8.AutoSize = True
        Me.chk2_8.Location = New System.Drawing.Point(95, 72)
        Me.chk2_8.Name = "chk2_8"
        Me.chk2_8.Size = New System.Drawing.Size(47, 21)
        Me.chk2_8.TabIndex = 7
        Me.chk2_8.Text = "ส.ค."
        Me.chk2_8.UseVisualStyleBackColor = True
        '
        'chk2_7
        '
        Me.chk2_7.AutoSize = True
        Me.chk2_7.Location = New System.Drawing.Point(31, 72)
        Me.chk2_7.Name = "chk2_7"
        Me.chk2_7.Size = New System.Drawing.Size(47, 21)
        Me.chk2_7.TabIndex = 6
        Me.chk2_7.Text = "ก.ค."
        Me.chk2_7.UseVisualStyleBackColor = True
        '
        'chk2_6
        '
        Me.chk2_6.AutoSize = True
        Me.chk2_6.Location = New System.Drawing.Point(356, 32)
        Me.chk2_6.Name = "chk2_6"
        Me.chk2_6.Size = New System.Drawing.Size(47, 21)
        Me.chk2_6.TabIndex = 5
        Me.chk2_6.Text = "มิ.ย."
        Me.chk2_6.UseVisualStyleBackColor = True
        '
        'chk2_5
        '
        Me.chk2_5.AutoSize = True
        Me.chk2_5.Location = New System.Drawing.Point(292, 32)
        Me.chk2_5.Name = "chk2_5"
        Me.chk2_5.Size = New System.Drawing.Size(49, 21)
        Me.chk2_5.TabIndex = 4
        Me.chk2_5.Text = "พ.ค."
        Me.chk2_5.UseVisualStyleBackColor = True
        '
        'chk2_4
        '
        Me.chk2_4.AutoSize = True
        Me.chk2_4.Location = New System.Drawing.Point(223, 32)
        Me.chk2_4.Name = "chk2_4"
        Me.chk2_4.Size = New System.Drawing.Size(50, 21)
        Me.chk2_4.TabIndex = 3
        Me.chk2_4.Text = "เม.ย."
        Me.chk2_4.UseVisualStyleBackColor = True
        '
        'chk2_3
        '
        Me.chk2_3.AutoSize = True
        Me.chk2_3.Location = New System.Drawing.Point(160, 32)
        Me.chk2_3.Name = "chk2_3"
        Me.chk2_3.Size = New System.Drawing.Size(47, 21)
        Me.chk2_3.TabIndex = 2
        Me.chk2_3.Text = "มี.ค."
        Me.chk2_3.UseVisualStyleBackColor = True
        '
        'chk2_2
        '
        Me.chk2_2.AutoSize = True
        Me.chk2_2.Location = New System.Drawing.Point(95, 32)
        Me.chk2_2.Name = "chk2_2"
        Me.chk2_2.Size = New System.Drawing.Size(49, 21)
        Me.chk2_2.TabIndex = 1
        Me.chk2_2.Text = "ก.พ."
        Me.chk2_2.UseVisualStyleBackColor = True
        '
        'chk2_1
        '
        Me.chk2_1.AutoSize = True
        Me.chk2_1.Location = New System.Drawing.Point(31, 32)
        Me.chk2_1.Name = "chk2_1"
        Me.chk2_1.Size = New System.Drawing.Size(47, 21)
        Me.chk2_1.TabIndex = 0
        Me.chk2_1.Text = "ม.ค."
        Me.chk2_1.UseVisualStyleBackColor = True
        '
        'frmNutriConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 294)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNutriConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดค่าการบันทึกข้อมูลภาวะโภชนาการ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk2_12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
End Class
