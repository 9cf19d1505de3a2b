<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPingpongGIS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPingpongGIS))
        Me.optTYPEALL = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDMHT = New System.Windows.Forms.RadioButton()
        Me.optHT = New System.Windows.Forms.RadioButton()
        Me.optNCDall = New System.Windows.Forms.RadioButton()
        Me.optDM = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkType2 = New System.Windows.Forms.CheckBox()
        Me.chkType3 = New System.Windows.Forms.CheckBox()
        Me.chkType4 = New System.Windows.Forms.CheckBox()
        Me.chkType5 = New System.Windows.Forms.CheckBox()
        Me.chkType6 = New System.Windows.Forms.CheckBox()
        Me.chkType7 = New System.Windows.Forms.CheckBox()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkArea = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'optTYPEALL
        '
        Me.optTYPEALL.AutoSize = True
        Me.optTYPEALL.Location = New System.Drawing.Point(34, 21)
        Me.optTYPEALL.Name = "optTYPEALL"
        Me.optTYPEALL.Size = New System.Drawing.Size(61, 21)
        Me.optTYPEALL.TabIndex = 888
        Me.optTYPEALL.TabStop = True
        Me.optTYPEALL.Text = "ทั้งหมด"
        Me.optTYPEALL.UseVisualStyleBackColor = True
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
        Me.Panel1.TabIndex = 896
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
        'cboVillage
        '
        Me.cboVillage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(12, 411)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(135, 25)
        Me.cboVillage.TabIndex = 898
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVill.Location = New System.Drawing.Point(12, 387)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 897
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDMHT)
        Me.GroupBox1.Controls.Add(Me.optHT)
        Me.GroupBox1.Controls.Add(Me.optNCDall)
        Me.GroupBox1.Controls.Add(Me.optDM)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(135, 112)
        Me.GroupBox1.TabIndex = 901
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ประเภทผู้ป่วย"
        '
        'optDMHT
        '
        Me.optDMHT.AutoSize = True
        Me.optDMHT.Location = New System.Drawing.Point(7, 88)
        Me.optDMHT.Name = "optDMHT"
        Me.optDMHT.Size = New System.Drawing.Size(127, 21)
        Me.optDMHT.TabIndex = 3
        Me.optDMHT.Text = "เบาหวาน+ความดันฯ"
        Me.optDMHT.UseVisualStyleBackColor = True
        '
        'optHT
        '
        Me.optHT.AutoSize = True
        Me.optHT.Location = New System.Drawing.Point(6, 64)
        Me.optHT.Name = "optHT"
        Me.optHT.Size = New System.Drawing.Size(104, 21)
        Me.optHT.TabIndex = 2
        Me.optHT.Text = "เฉพาะความดันฯ"
        Me.optHT.UseVisualStyleBackColor = True
        '
        'optNCDall
        '
        Me.optNCDall.AutoSize = True
        Me.optNCDall.Checked = True
        Me.optNCDall.Location = New System.Drawing.Point(6, 21)
        Me.optNCDall.Name = "optNCDall"
        Me.optNCDall.Size = New System.Drawing.Size(65, 21)
        Me.optNCDall.TabIndex = 0
        Me.optNCDall.TabStop = True
        Me.optNCDall.Text = "ทั้งหมด "
        Me.optNCDall.UseVisualStyleBackColor = True
        '
        'optDM
        '
        Me.optDM.AutoSize = True
        Me.optDM.Location = New System.Drawing.Point(6, 42)
        Me.optDM.Name = "optDM"
        Me.optDM.Size = New System.Drawing.Size(100, 21)
        Me.optDM.TabIndex = 1
        Me.optDM.Text = "เฉพาะเบาหวาน"
        Me.optDM.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkType2)
        Me.GroupBox2.Controls.Add(Me.optTYPEALL)
        Me.GroupBox2.Controls.Add(Me.chkType3)
        Me.GroupBox2.Controls.Add(Me.chkType4)
        Me.GroupBox2.Controls.Add(Me.chkType5)
        Me.GroupBox2.Controls.Add(Me.chkType6)
        Me.GroupBox2.Controls.Add(Me.chkType7)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(135, 251)
        Me.GroupBox2.TabIndex = 902
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ระดับ"
        '
        'chkType2
        '
        Me.chkType2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType2.Image = My.Resources.Resources.bal2
        Me.chkType2.Location = New System.Drawing.Point(34, 50)
        Me.chkType2.Name = "chkType2"
        Me.chkType2.Size = New System.Drawing.Size(55, 33)
        Me.chkType2.TabIndex = 896
        Me.chkType2.Text = "        "
        Me.chkType2.UseVisualStyleBackColor = True
        '
        'chkType3
        '
        Me.chkType3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType3.Image = My.Resources.Resources.ba3
        Me.chkType3.Location = New System.Drawing.Point(34, 84)
        Me.chkType3.Name = "chkType3"
        Me.chkType3.Size = New System.Drawing.Size(55, 30)
        Me.chkType3.TabIndex = 891
        Me.chkType3.Text = "        "
        Me.chkType3.UseVisualStyleBackColor = True
        '
        'chkType4
        '
        Me.chkType4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType4.Image = My.Resources.Resources.ba4
        Me.chkType4.Location = New System.Drawing.Point(34, 111)
        Me.chkType4.Name = "chkType4"
        Me.chkType4.Size = New System.Drawing.Size(55, 30)
        Me.chkType4.TabIndex = 892
        Me.chkType4.Text = "        "
        Me.chkType4.UseVisualStyleBackColor = True
        '
        'chkType5
        '
        Me.chkType5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType5.Image = My.Resources.Resources.ba5
        Me.chkType5.Location = New System.Drawing.Point(34, 138)
        Me.chkType5.Name = "chkType5"
        Me.chkType5.Size = New System.Drawing.Size(55, 30)
        Me.chkType5.TabIndex = 893
        Me.chkType5.Text = "        "
        Me.chkType5.UseVisualStyleBackColor = True
        '
        'chkType6
        '
        Me.chkType6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType6.Image = My.Resources.Resources.ba6
        Me.chkType6.Location = New System.Drawing.Point(34, 165)
        Me.chkType6.Name = "chkType6"
        Me.chkType6.Size = New System.Drawing.Size(55, 30)
        Me.chkType6.TabIndex = 894
        Me.chkType6.Text = "        "
        Me.chkType6.UseVisualStyleBackColor = True
        '
        'chkType7
        '
        Me.chkType7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType7.Image = My.Resources.Resources.ba7
        Me.chkType7.Location = New System.Drawing.Point(34, 195)
        Me.chkType7.Name = "chkType7"
        Me.chkType7.Size = New System.Drawing.Size(55, 30)
        Me.chkType7.TabIndex = 895
        Me.chkType7.Text = "        "
        Me.chkType7.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(12, 480)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(135, 37)
        Me.cmdPrintReport1.TabIndex = 903
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_play3
        Me.cmdAdd.Location = New System.Drawing.Point(12, 439)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(135, 35)
        Me.cmdAdd.TabIndex = 900
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'chkArea
        '
        Me.chkArea.AutoSize = True
        Me.chkArea.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkArea.Location = New System.Drawing.Point(17, 528)
        Me.chkArea.Name = "chkArea"
        Me.chkArea.Size = New System.Drawing.Size(77, 21)
        Me.chkArea.TabIndex = 904
        Me.chkArea.Text = "แสดงพื้นที่"
        Me.chkArea.UseVisualStyleBackColor = True
        '
        'frmPingpongGIS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(987, 631)
        Me.Controls.Add(Me.chkArea)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPingpongGIS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานปิงปอง 7 สี ตาม GIS"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkType7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType3 As System.Windows.Forms.CheckBox
    Friend WithEvents optTYPEALL As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDMHT As System.Windows.Forms.RadioButton
    Friend WithEvents optHT As System.Windows.Forms.RadioButton
    Friend WithEvents optNCDall As System.Windows.Forms.RadioButton
    Friend WithEvents optDM As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents chkType2 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents chkArea As System.Windows.Forms.CheckBox
End Class
