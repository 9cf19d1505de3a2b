<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTypeArea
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTypeArea))
        Me.optTypeArea1 = New System.Windows.Forms.RadioButton
        Me.optTypeArea2 = New System.Windows.Forms.RadioButton
        Me.optTypeArea3 = New System.Windows.Forms.RadioButton
        Me.optTypeArea4 = New System.Windows.Forms.RadioButton
        Me.optTypeArea5 = New System.Windows.Forms.RadioButton
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancle = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'optTypeArea1
        '
        Me.optTypeArea1.AutoSize = True
        Me.optTypeArea1.Location = New System.Drawing.Point(21, 12)
        Me.optTypeArea1.Name = "optTypeArea1"
        Me.optTypeArea1.Size = New System.Drawing.Size(292, 21)
        Me.optTypeArea1.TabIndex = 0
        Me.optTypeArea1.TabStop = True
        Me.optTypeArea1.Text = "1 = มีชื่ออยู่ตามทะเบียนบ้านในเขตรับผิดชอบและอยู่จริง"
        Me.optTypeArea1.UseVisualStyleBackColor = True
        '
        'optTypeArea2
        '
        Me.optTypeArea2.AutoSize = True
        Me.optTypeArea2.Location = New System.Drawing.Point(21, 40)
        Me.optTypeArea2.Name = "optTypeArea2"
        Me.optTypeArea2.Size = New System.Drawing.Size(311, 21)
        Me.optTypeArea2.TabIndex = 1
        Me.optTypeArea2.TabStop = True
        Me.optTypeArea2.Text = "2 = มีชื่ออยู่ตามทะเบียนบ้านในเขตรับผิดชอบแต่ตัวไม่อยู่จริง"
        Me.optTypeArea2.UseVisualStyleBackColor = True
        '
        'optTypeArea3
        '
        Me.optTypeArea3.AutoSize = True
        Me.optTypeArea3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeArea3.Location = New System.Drawing.Point(21, 66)
        Me.optTypeArea3.Name = "optTypeArea3"
        Me.optTypeArea3.Size = New System.Drawing.Size(360, 21)
        Me.optTypeArea3.TabIndex = 2
        Me.optTypeArea3.TabStop = True
        Me.optTypeArea3.Text = "3 = มาอาศัยอยู่ในเขตรับผิดชอบแต่ทะเบียนบ้านอยู่นอกเขตรับผิดชอบ"
        Me.optTypeArea3.UseVisualStyleBackColor = True
        '
        'optTypeArea4
        '
        Me.optTypeArea4.AutoSize = True
        Me.optTypeArea4.ForeColor = System.Drawing.Color.Crimson
        Me.optTypeArea4.Location = New System.Drawing.Point(21, 92)
        Me.optTypeArea4.Name = "optTypeArea4"
        Me.optTypeArea4.Size = New System.Drawing.Size(281, 21)
        Me.optTypeArea4.TabIndex = 3
        Me.optTypeArea4.TabStop = True
        Me.optTypeArea4.Text = "4 = ที่อาศัยอยู่นอกเขตรับผิดชอบและเข้ามารับบริการ"
        Me.optTypeArea4.UseVisualStyleBackColor = True
        '
        'optTypeArea5
        '
        Me.optTypeArea5.AutoSize = True
        Me.optTypeArea5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeArea5.Location = New System.Drawing.Point(21, 119)
        Me.optTypeArea5.Name = "optTypeArea5"
        Me.optTypeArea5.Size = New System.Drawing.Size(568, 21)
        Me.optTypeArea5.TabIndex = 4
        Me.optTypeArea5.TabStop = True
        Me.optTypeArea5.Text = "5 = มาอาศัยในเขตรับผิดชอบแต่ไม่ได้อยู่ตามทะเบียนบ้านในเขตรับผิดชอบ   เช่น คนเร่ร่อน ไม่มี" & _
            "ที่พักอาศัย เป็นต้น"
        Me.optTypeArea5.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(268, 165)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 26)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "ตกลง"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancle
        '
        Me.cmdCancle.ForeColor = System.Drawing.Color.Crimson
        Me.cmdCancle.Location = New System.Drawing.Point(349, 165)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancle.TabIndex = 6
        Me.cmdCancle.Text = "ยกเลิก"
        Me.cmdCancle.UseVisualStyleBackColor = True
        '
        'frmTypeArea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 205)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.optTypeArea5)
        Me.Controls.Add(Me.optTypeArea4)
        Me.Controls.Add(Me.optTypeArea3)
        Me.Controls.Add(Me.optTypeArea2)
        Me.Controls.Add(Me.optTypeArea1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTypeArea"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดสถานะบุคคล"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optTypeArea1 As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeArea2 As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeArea3 As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeArea4 As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeArea5 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancle As System.Windows.Forms.Button
End Class
