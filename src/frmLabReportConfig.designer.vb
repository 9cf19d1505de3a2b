<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabReportConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabReportConfig))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblLAB_CODE = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.cboOCCUPATION_OLD = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLab = New System.Windows.Forms.Label()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 147)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(721, 443)
        Me.ListView1.TabIndex = 885
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLAB_CODE)
        Me.GroupBox1.Controls.Add(Me.Label88)
        Me.GroupBox1.Controls.Add(Me.cboOCCUPATION_OLD)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblLab)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(720, 86)
        Me.GroupBox1.TabIndex = 886
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "กำหนดรหัส LAB ที่ใช้"
        '
        'lblLAB_CODE
        '
        Me.lblLAB_CODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLAB_CODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLAB_CODE.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLAB_CODE.Location = New System.Drawing.Point(147, 49)
        Me.lblLAB_CODE.Name = "lblLAB_CODE"
        Me.lblLAB_CODE.Size = New System.Drawing.Size(101, 24)
        Me.lblLAB_CODE.TabIndex = 899
        Me.lblLAB_CODE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(67, 52)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(72, 17)
        Me.Label88.TabIndex = 898
        Me.Label88.Text = "รหัสที่เลือกใช้"
        '
        'cboOCCUPATION_OLD
        '
        Me.cboOCCUPATION_OLD.DropDownWidth = 283
        Me.cboOCCUPATION_OLD.FormattingEnabled = True
        Me.cboOCCUPATION_OLD.Location = New System.Drawing.Point(254, 49)
        Me.cboOCCUPATION_OLD.Name = "cboOCCUPATION_OLD"
        Me.cboOCCUPATION_OLD.Size = New System.Drawing.Size(447, 25)
        Me.cboOCCUPATION_OLD.TabIndex = 897
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(86, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 17)
        Me.Label4.TabIndex = 895
        Me.Label4.Text = "การตรวจ"
        '
        'lblLab
        '
        Me.lblLab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLab.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLab.Location = New System.Drawing.Point(147, 22)
        Me.lblLab.Name = "lblLab"
        Me.lblLab.Size = New System.Drawing.Size(292, 24)
        Me.lblLab.TabIndex = 894
        Me.lblLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_save
        Me.cmdDel.Location = New System.Drawing.Point(685, 105)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(48, 36)
        Me.cmdDel.TabIndex = 935
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'frmLabReportConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 602)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLabReportConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดค่ารายงานการตรรวจทางห้องปฎิบัติการ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLab As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents cboOCCUPATION_OLD As System.Windows.Forms.ComboBox
    Friend WithEvents lblLAB_CODE As System.Windows.Forms.Label
    Friend WithEvents cmdDel As System.Windows.Forms.Button
End Class
