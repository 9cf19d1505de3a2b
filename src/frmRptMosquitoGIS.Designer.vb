<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptMosquitoGIS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptMosquitoGIS))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkType1 = New System.Windows.Forms.CheckBox()
        Me.optTYPEALL = New System.Windows.Forms.RadioButton()
        Me.chkType2 = New System.Windows.Forms.CheckBox()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.chkArea = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(12, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(155, 123)
        Me.Panel2.TabIndex = 936
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 814
        Me.Label2.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(9, 84)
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
        Me.DateTimePicker1.Location = New System.Drawing.Point(9, 31)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 813
        '
        'cboVillage
        '
        Me.cboVillage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(20, 340)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(135, 25)
        Me.cboVillage.TabIndex = 938
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVill.Location = New System.Drawing.Point(20, 316)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 937
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkType1)
        Me.GroupBox2.Controls.Add(Me.optTYPEALL)
        Me.GroupBox2.Controls.Add(Me.chkType2)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 139)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(155, 157)
        Me.GroupBox2.TabIndex = 941
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เงื่อนไข"
        '
        'chkType1
        '
        Me.chkType1.Checked = True
        Me.chkType1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType1.Image = My.Resources.Resources.grn_pushpin
        Me.chkType1.Location = New System.Drawing.Point(21, 45)
        Me.chkType1.Name = "chkType1"
        Me.chkType1.Size = New System.Drawing.Size(92, 53)
        Me.chkType1.TabIndex = 896
        Me.chkType1.Text = "ไม่พบ"
        Me.chkType1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType1.UseVisualStyleBackColor = True
        '
        'optTYPEALL
        '
        Me.optTYPEALL.AutoSize = True
        Me.optTYPEALL.Checked = True
        Me.optTYPEALL.Location = New System.Drawing.Point(21, 21)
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
        Me.chkType2.Image = My.Resources.Resources.red_pushpin
        Me.chkType2.Location = New System.Drawing.Point(21, 104)
        Me.chkType2.Name = "chkType2"
        Me.chkType2.Size = New System.Drawing.Size(79, 41)
        Me.chkType2.TabIndex = 891
        Me.chkType2.Text = "พบ   "
        Me.chkType2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkType2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(20, 409)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(135, 37)
        Me.cmdPrintReport1.TabIndex = 940
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_play3
        Me.cmdAdd.Location = New System.Drawing.Point(20, 368)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(135, 35)
        Me.cmdAdd.TabIndex = 939
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(173, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(872, 630)
        Me.Panel1.TabIndex = 942
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(872, 632)
        Me.WebBrowser1.TabIndex = 0
        '
        'chkArea
        '
        Me.chkArea.AutoSize = True
        Me.chkArea.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkArea.Location = New System.Drawing.Point(21, 452)
        Me.chkArea.Name = "chkArea"
        Me.chkArea.Size = New System.Drawing.Size(77, 21)
        Me.chkArea.TabIndex = 943
        Me.chkArea.Text = "แสดงพื้นที่"
        Me.chkArea.UseVisualStyleBackColor = True
        '
        'frmRptMosquitoGIS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1057, 654)
        Me.Controls.Add(Me.chkArea)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptMosquitoGIS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แผนที่แสดงผลการสำรวจลูกน้ำยุงลาย"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkType1 As System.Windows.Forms.CheckBox
    Friend WithEvents optTYPEALL As System.Windows.Forms.RadioButton
    Friend WithEvents chkType2 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents chkArea As System.Windows.Forms.CheckBox
End Class
