<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabGroupResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabGroupResult))
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cboLabResult = New System.Windows.Forms.ComboBox()
        Me.txtLABRESULT = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtLABCODE = New System.Windows.Forms.Label()
        Me.txtLAB = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(14, 28)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(140, 17)
        Me.Label41.TabIndex = 783
        Me.Label41.Text = "การตรวจทางห้องปฏิบัติการ"
        '
        'cboLabResult
        '
        Me.cboLabResult.FormattingEnabled = True
        Me.cboLabResult.Location = New System.Drawing.Point(160, 56)
        Me.cboLabResult.Name = "cboLabResult"
        Me.cboLabResult.Size = New System.Drawing.Size(164, 25)
        Me.cboLabResult.TabIndex = 858
        '
        'txtLABRESULT
        '
        Me.txtLABRESULT.Location = New System.Drawing.Point(161, 56)
        Me.txtLABRESULT.Name = "txtLABRESULT"
        Me.txtLABRESULT.Size = New System.Drawing.Size(120, 25)
        Me.txtLABRESULT.TabIndex = 856
        Me.txtLABRESULT.Text = "0.00"
        Me.txtLABRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(86, 59)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 17)
        Me.Label59.TabIndex = 857
        Me.Label59.Text = "ผลการตรวจ"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(316, 105)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 40)
        Me.cmdSave.TabIndex = 859
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtLABCODE
        '
        Me.txtLABCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLABCODE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLABCODE.Location = New System.Drawing.Point(160, 23)
        Me.txtLABCODE.Name = "txtLABCODE"
        Me.txtLABCODE.Size = New System.Drawing.Size(75, 26)
        Me.txtLABCODE.TabIndex = 860
        Me.txtLABCODE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLAB
        '
        Me.txtLAB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLAB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLAB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtLAB.Location = New System.Drawing.Point(241, 23)
        Me.txtLAB.Name = "txtLAB"
        Me.txtLAB.Size = New System.Drawing.Size(462, 26)
        Me.txtLAB.TabIndex = 861
        Me.txtLAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmLabGroupResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(735, 159)
        Me.Controls.Add(Me.txtLAB)
        Me.Controls.Add(Me.txtLABCODE)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cboLabResult)
        Me.Controls.Add(Me.txtLABRESULT)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Label41)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLabGroupResult"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การลงผลการตรวจทางห้องปฏิบัติการ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cboLabResult As System.Windows.Forms.ComboBox
    Friend WithEvents txtLABRESULT As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtLABCODE As System.Windows.Forms.Label
    Friend WithEvents txtLAB As System.Windows.Forms.Label
End Class
