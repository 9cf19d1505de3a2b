<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutriGIS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNutriGIS))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkType6 = New System.Windows.Forms.CheckBox()
        Me.chkType5 = New System.Windows.Forms.CheckBox()
        Me.chkType4 = New System.Windows.Forms.CheckBox()
        Me.chkType3 = New System.Windows.Forms.CheckBox()
        Me.chkType1 = New System.Windows.Forms.CheckBox()
        Me.optTYPEALL = New System.Windows.Forms.RadioButton()
        Me.chkType2 = New System.Windows.Forms.CheckBox()
        Me.chkArea = New System.Windows.Forms.CheckBox()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optYear3 = New System.Windows.Forms.RadioButton()
        Me.optYear2 = New System.Windows.Forms.RadioButton()
        Me.optYear1 = New System.Windows.Forms.RadioButton()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(153, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 607)
        Me.Panel1.TabIndex = 898
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(822, 604)
        Me.WebBrowser1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkType6)
        Me.GroupBox2.Controls.Add(Me.chkType5)
        Me.GroupBox2.Controls.Add(Me.chkType4)
        Me.GroupBox2.Controls.Add(Me.chkType3)
        Me.GroupBox2.Controls.Add(Me.chkType1)
        Me.GroupBox2.Controls.Add(Me.optTYPEALL)
        Me.GroupBox2.Controls.Add(Me.chkType2)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(135, 301)
        Me.GroupBox2.TabIndex = 917
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ระดับ"
        '
        'chkType6
        '
        Me.chkType6.Checked = True
        Me.chkType6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType6.Image = My.Resources.Resources.red_man
        Me.chkType6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType6.Location = New System.Drawing.Point(11, 258)
        Me.chkType6.Name = "chkType6"
        Me.chkType6.Size = New System.Drawing.Size(119, 37)
        Me.chkType6.TabIndex = 900
        Me.chkType6.Text = "อ้วน"
        Me.chkType6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType6.UseVisualStyleBackColor = True
        '
        'chkType5
        '
        Me.chkType5.Checked = True
        Me.chkType5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType5.Image = My.Resources.Resources.org_man
        Me.chkType5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType5.Location = New System.Drawing.Point(11, 214)
        Me.chkType5.Name = "chkType5"
        Me.chkType5.Size = New System.Drawing.Size(119, 37)
        Me.chkType5.TabIndex = 899
        Me.chkType5.Text = "เริ่มอ้วน"
        Me.chkType5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType5.UseVisualStyleBackColor = True
        '
        'chkType4
        '
        Me.chkType4.Checked = True
        Me.chkType4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType4.Image = My.Resources.Resources.yel_man
        Me.chkType4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType4.Location = New System.Drawing.Point(9, 171)
        Me.chkType4.Name = "chkType4"
        Me.chkType4.Size = New System.Drawing.Size(119, 37)
        Me.chkType4.TabIndex = 898
        Me.chkType4.Text = "ท้วม"
        Me.chkType4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType4.UseVisualStyleBackColor = True
        '
        'chkType3
        '
        Me.chkType3.Checked = True
        Me.chkType3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType3.Image = My.Resources.Resources.grn_man
        Me.chkType3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType3.Location = New System.Drawing.Point(9, 128)
        Me.chkType3.Name = "chkType3"
        Me.chkType3.Size = New System.Drawing.Size(119, 37)
        Me.chkType3.TabIndex = 897
        Me.chkType3.Text = "สมส่วน"
        Me.chkType3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType3.UseVisualStyleBackColor = True
        '
        'chkType1
        '
        Me.chkType1.Checked = True
        Me.chkType1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType1.Image = My.Resources.Resources.man
        Me.chkType1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType1.Location = New System.Drawing.Point(10, 45)
        Me.chkType1.Name = "chkType1"
        Me.chkType1.Size = New System.Drawing.Size(108, 45)
        Me.chkType1.TabIndex = 896
        Me.chkType1.Text = "ผอม"
        Me.chkType1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType1.UseVisualStyleBackColor = True
        '
        'optTYPEALL
        '
        Me.optTYPEALL.AutoSize = True
        Me.optTYPEALL.Checked = True
        Me.optTYPEALL.Location = New System.Drawing.Point(10, 21)
        Me.optTYPEALL.Name = "optTYPEALL"
        Me.optTYPEALL.Size = New System.Drawing.Size(61, 21)
        Me.optTYPEALL.TabIndex = 888
        Me.optTYPEALL.TabStop = True
        Me.optTYPEALL.Text = "ทั้งหมด"
        Me.optTYPEALL.UseVisualStyleBackColor = True
        '
        'chkType2
        '
        Me.chkType2.Checked = True
        Me.chkType2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType2.Image = My.Resources.Resources.wit_grn_man
        Me.chkType2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkType2.Location = New System.Drawing.Point(10, 89)
        Me.chkType2.Name = "chkType2"
        Me.chkType2.Size = New System.Drawing.Size(119, 37)
        Me.chkType2.TabIndex = 891
        Me.chkType2.Text = "ค่อนข้างผอม"
        Me.chkType2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType2.UseVisualStyleBackColor = True
        '
        'chkArea
        '
        Me.chkArea.AutoSize = True
        Me.chkArea.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkArea.Location = New System.Drawing.Point(17, 578)
        Me.chkArea.Name = "chkArea"
        Me.chkArea.Size = New System.Drawing.Size(77, 21)
        Me.chkArea.TabIndex = 916
        Me.chkArea.Text = "แสดงพื้นที่"
        Me.chkArea.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.DropDownWidth = 250
        Me.cboVillage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(12, 461)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(135, 25)
        Me.cboVillage.TabIndex = 913
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVill.Location = New System.Drawing.Point(12, 437)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 912
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optYear3)
        Me.GroupBox1.Controls.Add(Me.optYear2)
        Me.GroupBox1.Controls.Add(Me.optYear1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(135, 102)
        Me.GroupBox1.TabIndex = 918
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ช่วงอายุ"
        '
        'optYear3
        '
        Me.optYear3.AutoSize = True
        Me.optYear3.Location = New System.Drawing.Point(10, 69)
        Me.optYear3.Name = "optYear3"
        Me.optYear3.Size = New System.Drawing.Size(64, 21)
        Me.optYear3.TabIndex = 890
        Me.optYear3.Text = "0 - 5 ปี"
        Me.optYear3.UseVisualStyleBackColor = True
        '
        'optYear2
        '
        Me.optYear2.AutoSize = True
        Me.optYear2.Location = New System.Drawing.Point(10, 45)
        Me.optYear2.Name = "optYear2"
        Me.optYear2.Size = New System.Drawing.Size(64, 21)
        Me.optYear2.TabIndex = 889
        Me.optYear2.Text = "3 - 5 ปี"
        Me.optYear2.UseVisualStyleBackColor = True
        '
        'optYear1
        '
        Me.optYear1.AutoSize = True
        Me.optYear1.Checked = True
        Me.optYear1.Location = New System.Drawing.Point(10, 21)
        Me.optYear1.Name = "optYear1"
        Me.optYear1.Size = New System.Drawing.Size(64, 21)
        Me.optYear1.TabIndex = 888
        Me.optYear1.TabStop = True
        Me.optYear1.Text = "0 - 2 ปี"
        Me.optYear1.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(12, 530)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(135, 37)
        Me.cmdPrintReport1.TabIndex = 915
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_play3
        Me.cmdAdd.Location = New System.Drawing.Point(12, 489)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(135, 35)
        Me.cmdAdd.TabIndex = 914
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(522, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 45)
        Me.Panel2.TabIndex = 919
        Me.Panel2.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(254, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 814
        Me.Label2.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(302, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker2.TabIndex = 815
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 17)
        Me.Label9.TabIndex = 812
        Me.Label9.Text = "ประมวล ระหว่างวันที่"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(113, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 813
        '
        'frmNutriGIS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(987, 631)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkArea)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNutriGIS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แผนที่แสดงการติดตามภาวะโภชนาการในเด็ก"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkType1 As System.Windows.Forms.CheckBox
    Friend WithEvents optTYPEALL As System.Windows.Forms.RadioButton
    Friend WithEvents chkType2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkArea As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optYear1 As System.Windows.Forms.RadioButton
    Friend WithEvents optYear3 As System.Windows.Forms.RadioButton
    Friend WithEvents optYear2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkType4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType6 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
End Class
