<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClinicConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClinicConfig))
        Me.cboClinic = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.chkSUBCLINIC = New System.Windows.Forms.CheckBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.txtSUBCLINIC = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdDelDrug = New System.Windows.Forms.Button
        Me.cmdAddDrug = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cboClinic
        '
        Me.cboClinic.FormattingEnabled = True
        Me.cboClinic.Location = New System.Drawing.Point(101, 24)
        Me.cboClinic.Name = "cboClinic"
        Me.cboClinic.Size = New System.Drawing.Size(282, 25)
        Me.cboClinic.TabIndex = 688
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(20, 27)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 17)
        Me.Label33.TabIndex = 687
        Me.Label33.Text = "แผนกที่บริการ"
        '
        'chkSUBCLINIC
        '
        Me.chkSUBCLINIC.AutoSize = True
        Me.chkSUBCLINIC.Location = New System.Drawing.Point(101, 56)
        Me.chkSUBCLINIC.Name = "chkSUBCLINIC"
        Me.chkSUBCLINIC.Size = New System.Drawing.Size(84, 21)
        Me.chkSUBCLINIC.TabIndex = 689
        Me.chkSUBCLINIC.Text = "มีแผนกย่อย"
        Me.chkSUBCLINIC.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 173)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(438, 385)
        Me.ListView1.TabIndex = 690
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'txtSUBCLINIC
        '
        Me.txtSUBCLINIC.Location = New System.Drawing.Point(101, 83)
        Me.txtSUBCLINIC.Name = "txtSUBCLINIC"
        Me.txtSUBCLINIC.Size = New System.Drawing.Size(282, 25)
        Me.txtSUBCLINIC.TabIndex = 693
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 694
        Me.Label1.Text = "ชื่อแผนกย่อย"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Image = My.Resources.Resources.a_refresh
        Me.cmdRefresh.Location = New System.Drawing.Point(318, 131)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(40, 35)
        Me.cmdRefresh.TabIndex = 801
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdDelDrug
        '
        Me.cmdDelDrug.Image = My.Resources.Resources.a_minus
        Me.cmdDelDrug.Location = New System.Drawing.Point(410, 131)
        Me.cmdDelDrug.Name = "cmdDelDrug"
        Me.cmdDelDrug.Size = New System.Drawing.Size(40, 35)
        Me.cmdDelDrug.TabIndex = 692
        Me.cmdDelDrug.UseVisualStyleBackColor = True
        '
        'cmdAddDrug
        '
        Me.cmdAddDrug.Image = My.Resources.Resources.a_add
        Me.cmdAddDrug.Location = New System.Drawing.Point(365, 131)
        Me.cmdAddDrug.Name = "cmdAddDrug"
        Me.cmdAddDrug.Size = New System.Drawing.Size(40, 35)
        Me.cmdAddDrug.TabIndex = 691
        Me.cmdAddDrug.UseVisualStyleBackColor = True
        '
        'frmClinicConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 572)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSUBCLINIC)
        Me.Controls.Add(Me.cmdDelDrug)
        Me.Controls.Add(Me.cmdAddDrug)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.chkSUBCLINIC)
        Me.Controls.Add(Me.cboClinic)
        Me.Controls.Add(Me.Label33)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmClinicConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดแผนก (Clinic) ในหน่วยงาน"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboClinic As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkSUBCLINIC As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDelDrug As System.Windows.Forms.Button
    Friend WithEvents cmdAddDrug As System.Windows.Forms.Button
    Friend WithEvents txtSUBCLINIC As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
End Class
