<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddVHID2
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
        Me.cboFROM = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTO = New System.Windows.Forms.ComboBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.Text = "จาก อสม."
        '
        'cboFROM
        '
        Me.cboFROM.Location = New System.Drawing.Point(110, 17)
        Me.cboFROM.Name = "cboFROM"
        Me.cboFROM.Size = New System.Drawing.Size(340, 23)
        Me.cboFROM.TabIndex = 0
        Me.cboFROM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ไปยัง อสม."
        '
        'cboTO
        '
        Me.cboTO.Location = New System.Drawing.Point(110, 57)
        Me.cboTO.Name = "cboTO"
        Me.cboTO.Size = New System.Drawing.Size(340, 23)
        Me.cboTO.TabIndex = 1
        Me.cboTO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(12, 100)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.AutoSize = True
        Me.lblCount.Text = "-"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(342, 140)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(108, 32)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "โอนย้าย"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmAddVHID2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 190)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cboTO)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboFROM)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddVHID2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "โอนย้ายหลังคาเรือนที่ อสม. รับผิดชอบ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFROM As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTO As System.Windows.Forms.ComboBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
