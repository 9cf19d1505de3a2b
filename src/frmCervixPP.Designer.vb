<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCervixPP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCervixPP))
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.opt2_3 = New System.Windows.Forms.RadioButton()
        Me.opt2_2 = New System.Windows.Forms.RadioButton()
        Me.opt2_1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.opt1_3 = New System.Windows.Forms.RadioButton()
        Me.opt1_2 = New System.Windows.Forms.RadioButton()
        Me.opt1_1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 320)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(717, 210)
        Me.ListView2.TabIndex = 838
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 184)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(717, 84)
        Me.ListView1.TabIndex = 836
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(716, 128)
        Me.GroupBox1.TabIndex = 835
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "การตรวจคัดกรองมะเร็งปากมดลูก"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.opt2_3)
        Me.Panel2.Controls.Add(Me.opt2_2)
        Me.Panel2.Controls.Add(Me.opt2_1)
        Me.Panel2.Location = New System.Drawing.Point(156, 74)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(536, 32)
        Me.Panel2.TabIndex = 4
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(435, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "ยกเลิก"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'opt2_3
        '
        Me.opt2_3.AutoSize = True
        Me.opt2_3.ForeColor = System.Drawing.Color.Red
        Me.opt2_3.Location = New System.Drawing.Point(280, 3)
        Me.opt2_3.Name = "opt2_3"
        Me.opt2_3.Size = New System.Drawing.Size(136, 21)
        Me.opt2_3.TabIndex = 2
        Me.opt2_3.Text = "ได้ผลบวก ให้การรักษา"
        Me.opt2_3.UseVisualStyleBackColor = True
        '
        'opt2_2
        '
        Me.opt2_2.AutoSize = True
        Me.opt2_2.ForeColor = System.Drawing.Color.Red
        Me.opt2_2.Location = New System.Drawing.Point(114, 3)
        Me.opt2_2.Name = "opt2_2"
        Me.opt2_2.Size = New System.Drawing.Size(148, 21)
        Me.opt2_2.TabIndex = 1
        Me.opt2_2.Text = "ได้ผลบวก ไม่ให้การรักษา"
        Me.opt2_2.UseVisualStyleBackColor = True
        '
        'opt2_1
        '
        Me.opt2_1.AutoSize = True
        Me.opt2_1.Location = New System.Drawing.Point(16, 3)
        Me.opt2_1.Name = "opt2_1"
        Me.opt2_1.Size = New System.Drawing.Size(67, 21)
        Me.opt2_1.TabIndex = 0
        Me.opt2_1.Text = "ได้ผลลบ"
        Me.opt2_1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "VIA"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox2)
        Me.Panel1.Controls.Add(Me.opt1_3)
        Me.Panel1.Controls.Add(Me.opt1_2)
        Me.Panel1.Controls.Add(Me.opt1_1)
        Me.Panel1.Location = New System.Drawing.Point(156, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(501, 33)
        Me.Panel1.TabIndex = 3
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox2.Location = New System.Drawing.Point(435, 9)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox2.TabIndex = 4
        Me.CheckBox2.Text = "ยกเลิก"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'opt1_3
        '
        Me.opt1_3.AutoSize = True
        Me.opt1_3.ForeColor = System.Drawing.Color.Red
        Me.opt1_3.Location = New System.Drawing.Point(200, 7)
        Me.opt1_3.Name = "opt1_3"
        Me.opt1_3.Size = New System.Drawing.Size(62, 21)
        Me.opt1_3.TabIndex = 2
        Me.opt1_3.Text = "ผิดปกติ"
        Me.opt1_3.UseVisualStyleBackColor = True
        '
        'opt1_2
        '
        Me.opt1_2.AutoSize = True
        Me.opt1_2.Location = New System.Drawing.Point(114, 7)
        Me.opt1_2.Name = "opt1_2"
        Me.opt1_2.Size = New System.Drawing.Size(47, 21)
        Me.opt1_2.TabIndex = 1
        Me.opt1_2.Text = "ปกติ"
        Me.opt1_2.UseVisualStyleBackColor = True
        '
        'opt1_1
        '
        Me.opt1_1.AutoSize = True
        Me.opt1_1.Location = New System.Drawing.Point(16, 7)
        Me.opt1_1.Name = "opt1_1"
        Me.opt1_1.Size = New System.Drawing.Size(54, 21)
        Me.opt1_1.TabIndex = 0
        Me.opt1_1.Text = "รอผล"
        Me.opt1_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "PAP Smear"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdSAVE.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.Location = New System.Drawing.Point(628, 274)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(101, 40)
        Me.cmdSAVE.TabIndex = 837
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = Global.FenvaTro.My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(689, 147)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 839
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'frmCervixPP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 542)
        Me.Controls.Add(Me.cmdDrugAdd)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmCervixPP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการคัดกรองมะเร็งปากมดลูก"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opt2_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2_2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opt1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents opt1_3 As System.Windows.Forms.RadioButton
End Class
