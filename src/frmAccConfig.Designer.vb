<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccConfig))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboPROVIDER5 = New System.Windows.Forms.ComboBox()
        Me.cboPROVIDER4 = New System.Windows.Forms.ComboBox()
        Me.cboPROVIDER3 = New System.Windows.Forms.ComboBox()
        Me.cboPROVIDER2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(210, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(220, 25)
        Me.TextBox1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(130, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ใบเสร้จ เล่มที่"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(88, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "เลขที่หนังสือหน่วยงาน"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(210, 59)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(220, 25)
        Me.TextBox2.TabIndex = 2
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(222, 339)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(139, 32)
        Me.cmdSave.TabIndex = 806
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 100)
        Me.GroupBox1.TabIndex = 807
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ตั้งค่าเอกสาร"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER5)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER4)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER3)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(572, 203)
        Me.GroupBox2.TabIndex = 808
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "กำหนดชื่อในรายงานเงินสด"
        '
        'cboPROVIDER5
        '
        Me.cboPROVIDER5.DropDownWidth = 316
        Me.cboPROVIDER5.FormattingEnabled = True
        Me.cboPROVIDER5.Location = New System.Drawing.Point(177, 162)
        Me.cboPROVIDER5.Name = "cboPROVIDER5"
        Me.cboPROVIDER5.Size = New System.Drawing.Size(318, 25)
        Me.cboPROVIDER5.TabIndex = 782
        '
        'cboPROVIDER4
        '
        Me.cboPROVIDER4.DropDownWidth = 316
        Me.cboPROVIDER4.FormattingEnabled = True
        Me.cboPROVIDER4.Location = New System.Drawing.Point(177, 131)
        Me.cboPROVIDER4.Name = "cboPROVIDER4"
        Me.cboPROVIDER4.Size = New System.Drawing.Size(318, 25)
        Me.cboPROVIDER4.TabIndex = 781
        '
        'cboPROVIDER3
        '
        Me.cboPROVIDER3.DropDownWidth = 316
        Me.cboPROVIDER3.FormattingEnabled = True
        Me.cboPROVIDER3.Location = New System.Drawing.Point(177, 97)
        Me.cboPROVIDER3.Name = "cboPROVIDER3"
        Me.cboPROVIDER3.Size = New System.Drawing.Size(318, 25)
        Me.cboPROVIDER3.TabIndex = 780
        '
        'cboPROVIDER2
        '
        Me.cboPROVIDER2.DropDownWidth = 316
        Me.cboPROVIDER2.FormattingEnabled = True
        Me.cboPROVIDER2.Location = New System.Drawing.Point(177, 66)
        Me.cboPROVIDER2.Name = "cboPROVIDER2"
        Me.cboPROVIDER2.Size = New System.Drawing.Size(318, 25)
        Me.cboPROVIDER2.TabIndex = 779
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(121, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 17)
        Me.Label7.TabIndex = 778
        Me.Label7.Text = "ผู้รับเงิน"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(105, 134)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 17)
        Me.Label6.TabIndex = 777
        Me.Label6.Text = "กรรมการ 3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(105, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 17)
        Me.Label5.TabIndex = 776
        Me.Label5.Text = "กรรมการ 2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 775
        Me.Label4.Text = "กรรมการ 1"
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(177, 33)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(318, 25)
        Me.cboPROVIDER.TabIndex = 774
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "หัวหน้าหน่วยงานย่อย"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 386)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(572, 100)
        Me.GroupBox3.TabIndex = 809
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "กำหนดค่าการใช้งานใหม่"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(49, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(185, 17)
        Me.Label12.TabIndex = 950
        Me.Label12.Text = "กรุณาใส่ Password เพื่อดำเนินการ"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(427, 46)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(78, 25)
        Me.Button2.TabIndex = 949
        Me.Button2.Text = "ตกลง"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(240, 46)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox3.Size = New System.Drawing.Size(181, 25)
        Me.TextBox3.TabIndex = 948
        '
        'frmAccConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 498)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAccConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดค่าการใช้งาน"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents cboPROVIDER5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPROVIDER4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPROVIDER3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPROVIDER2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
End Class
