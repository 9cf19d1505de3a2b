<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHospConfig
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHOSPCODE = New System.Windows.Forms.TextBox()
        Me.cmdHosp = New System.Windows.Forms.Button()
        Me.lblHOSPCODE = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHMAIN = New System.Windows.Forms.TextBox()
        Me.cmdHmain = New System.Windows.Forms.Button()
        Me.lblHMAIN = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.Text = "รหัสหน่วยบริการ"
        '
        'txtHOSPCODE
        '
        Me.txtHOSPCODE.Location = New System.Drawing.Point(130, 17)
        Me.txtHOSPCODE.Name = "txtHOSPCODE"
        Me.txtHOSPCODE.Size = New System.Drawing.Size(90, 23)
        Me.txtHOSPCODE.TabIndex = 0
        '
        'cmdHosp
        '
        Me.cmdHosp.Location = New System.Drawing.Point(226, 15)
        Me.cmdHosp.Name = "cmdHosp"
        Me.cmdHosp.Size = New System.Drawing.Size(40, 28)
        Me.cmdHosp.TabIndex = 1
        Me.cmdHosp.Text = "..."
        Me.cmdHosp.UseVisualStyleBackColor = True
        '
        'lblHOSPCODE
        '
        Me.lblHOSPCODE.Location = New System.Drawing.Point(275, 20)
        Me.lblHOSPCODE.Name = "lblHOSPCODE"
        Me.lblHOSPCODE.AutoSize = True
        Me.lblHOSPCODE.Text = "-"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.Text = "รหัสหน่วยบริการหลัก"
        '
        'txtHMAIN
        '
        Me.txtHMAIN.Location = New System.Drawing.Point(130, 57)
        Me.txtHMAIN.Name = "txtHMAIN"
        Me.txtHMAIN.Size = New System.Drawing.Size(90, 23)
        Me.txtHMAIN.TabIndex = 2
        '
        'cmdHmain
        '
        Me.cmdHmain.Location = New System.Drawing.Point(226, 55)
        Me.cmdHmain.Name = "cmdHmain"
        Me.cmdHmain.Size = New System.Drawing.Size(40, 28)
        Me.cmdHmain.TabIndex = 3
        Me.cmdHmain.Text = "..."
        Me.cmdHmain.UseVisualStyleBackColor = True
        '
        'lblHMAIN
        '
        Me.lblHMAIN.Location = New System.Drawing.Point(275, 60)
        Me.lblHMAIN.Name = "lblHMAIN"
        Me.lblHMAIN.AutoSize = True
        Me.lblHMAIN.Text = "-"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(400, 150)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(108, 34)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmHospConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 200)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblHMAIN)
        Me.Controls.Add(Me.cmdHmain)
        Me.Controls.Add(Me.txtHMAIN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblHOSPCODE)
        Me.Controls.Add(Me.cmdHosp)
        Me.Controls.Add(Me.txtHOSPCODE)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHospConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดหน่วยบริการ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHOSPCODE As System.Windows.Forms.TextBox
    Friend WithEvents cmdHosp As System.Windows.Forms.Button
    Friend WithEvents lblHOSPCODE As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHMAIN As System.Windows.Forms.TextBox
    Friend WithEvents cmdHmain As System.Windows.Forms.Button
    Friend WithEvents lblHMAIN As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
