<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPostNatal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPostNatal))
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optPPRESULT9 = New System.Windows.Forms.RadioButton()
        Me.optPPRESULT2 = New System.Windows.Forms.RadioButton()
        Me.optPPRESULT1 = New System.Windows.Forms.RadioButton()
        Me.txtPPRESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lblGRAVIDA = New System.Windows.Forms.Label()
        Me.lblBDATE = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(136, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 17)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "ครรภ์ที่"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(164, 17)
        Me.Label16.TabIndex = 780
        Me.Label16.Text = "วันที่คลอด/วันสิ้นสุดการตั้งครรภ์"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optPPRESULT9)
        Me.Panel1.Controls.Add(Me.optPPRESULT2)
        Me.Panel1.Controls.Add(Me.optPPRESULT1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(215, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(265, 22)
        Me.Panel1.TabIndex = 784
        '
        'optPPRESULT9
        '
        Me.optPPRESULT9.AutoSize = True
        Me.optPPRESULT9.Location = New System.Drawing.Point(166, 2)
        Me.optPPRESULT9.Name = "optPPRESULT9"
        Me.optPPRESULT9.Size = New System.Drawing.Size(89, 21)
        Me.optPPRESULT9.TabIndex = 713
        Me.optPPRESULT9.TabStop = True
        Me.optPPRESULT9.Text = "9 = ไม่ทราบ"
        Me.optPPRESULT9.UseVisualStyleBackColor = True
        '
        'optPPRESULT2
        '
        Me.optPPRESULT2.AutoSize = True
        Me.optPPRESULT2.Location = New System.Drawing.Point(75, 1)
        Me.optPPRESULT2.Name = "optPPRESULT2"
        Me.optPPRESULT2.Size = New System.Drawing.Size(86, 21)
        Me.optPPRESULT2.TabIndex = 710
        Me.optPPRESULT2.TabStop = True
        Me.optPPRESULT2.Text = "2 = ผิดปกติ"
        Me.optPPRESULT2.UseVisualStyleBackColor = True
        '
        'optPPRESULT1
        '
        Me.optPPRESULT1.AutoSize = True
        Me.optPPRESULT1.Location = New System.Drawing.Point(3, 2)
        Me.optPPRESULT1.Name = "optPPRESULT1"
        Me.optPPRESULT1.Size = New System.Drawing.Size(71, 21)
        Me.optPPRESULT1.TabIndex = 709
        Me.optPPRESULT1.TabStop = True
        Me.optPPRESULT1.Text = "1 = ปกติ"
        Me.optPPRESULT1.UseVisualStyleBackColor = True
        '
        'txtPPRESULT
        '
        Me.txtPPRESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPPRESULT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPPRESULT.HidePromptOnLeave = True
        Me.txtPPRESULT.Location = New System.Drawing.Point(181, 72)
        Me.txtPPRESULT.Mask = "0"
        Me.txtPPRESULT.Name = "txtPPRESULT"
        Me.txtPPRESULT.Size = New System.Drawing.Size(29, 25)
        Me.txtPPRESULT.TabIndex = 1
        Me.txtPPRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPPRESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(111, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 17)
        Me.Label14.TabIndex = 783
        Me.Label14.Text = "ผลการตรวจ"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(572, 309)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 40)
        Me.cmdSAVE.TabIndex = 814
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(181, 106)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(119, 25)
        Me.txtPROVIDER.TabIndex = 2
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(306, 106)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 817
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(118, 109)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 815
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(9, 141)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(147, 17)
        Me.Label42.TabIndex = 819
        Me.Label42.Text = "ข้อมูการตรวจเยี่ยมหลังคลอด"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 161)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(667, 142)
        Me.ListView1.TabIndex = 818
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'lblGRAVIDA
        '
        Me.lblGRAVIDA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGRAVIDA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblGRAVIDA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGRAVIDA.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblGRAVIDA.Location = New System.Drawing.Point(181, 9)
        Me.lblGRAVIDA.Name = "lblGRAVIDA"
        Me.lblGRAVIDA.Size = New System.Drawing.Size(49, 24)
        Me.lblGRAVIDA.TabIndex = 821
        Me.lblGRAVIDA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBDATE
        '
        Me.lblBDATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBDATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBDATE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBDATE.Location = New System.Drawing.Point(181, 42)
        Me.lblBDATE.Name = "lblBDATE"
        Me.lblBDATE.Size = New System.Drawing.Size(119, 24)
        Me.lblBDATE.TabIndex = 822
        Me.lblBDATE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPostNatal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 362)
        Me.Controls.Add(Me.lblBDATE)
        Me.Controls.Add(Me.lblGRAVIDA)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtPPRESULT)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label18)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPostNatal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการเยี่ยมหลังคลอด"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optPPRESULT9 As System.Windows.Forms.RadioButton
    Friend WithEvents optPPRESULT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPPRESULT1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPPRESULT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblGRAVIDA As System.Windows.Forms.Label
    Friend WithEvents lblBDATE As System.Windows.Forms.Label
End Class
