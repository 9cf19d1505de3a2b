<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewbornCare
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewbornCare))
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optFOOD3 = New System.Windows.Forms.RadioButton()
        Me.optFOOD4 = New System.Windows.Forms.RadioButton()
        Me.optFOOD2 = New System.Windows.Forms.RadioButton()
        Me.optFOOD1 = New System.Windows.Forms.RadioButton()
        Me.txtFOOD = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.lblBDATE = New System.Windows.Forms.Label()
        Me.txtPPRESULT = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optPPRESULT1 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optPPRESULT9 = New System.Windows.Forms.RadioButton()
        Me.optPPRESULT2 = New System.Windows.Forms.RadioButton()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(194, 141)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(118, 25)
        Me.txtPROVIDER.TabIndex = 3
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(318, 141)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(284, 25)
        Me.cboPROVIDER.TabIndex = 826
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(129, 144)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 824
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(130, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 17)
        Me.Label16.TabIndex = 818
        Me.Label16.Text = "วันที่คลอด"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optFOOD3)
        Me.Panel2.Controls.Add(Me.optFOOD4)
        Me.Panel2.Controls.Add(Me.optFOOD2)
        Me.Panel2.Controls.Add(Me.optFOOD1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(225, 80)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(377, 55)
        Me.Panel2.TabIndex = 825
        '
        'optFOOD3
        '
        Me.optFOOD3.AutoSize = True
        Me.optFOOD3.Location = New System.Drawing.Point(3, 26)
        Me.optFOOD3.Name = "optFOOD3"
        Me.optFOOD3.Size = New System.Drawing.Size(132, 21)
        Me.optFOOD3.TabIndex = 714
        Me.optFOOD3.TabStop = True
        Me.optFOOD3.Text = "3 = นมแม่และนมผสม"
        Me.optFOOD3.UseVisualStyleBackColor = True
        '
        'optFOOD4
        '
        Me.optFOOD4.AutoSize = True
        Me.optFOOD4.Location = New System.Drawing.Point(166, 26)
        Me.optFOOD4.Name = "optFOOD4"
        Me.optFOOD4.Size = New System.Drawing.Size(135, 21)
        Me.optFOOD4.TabIndex = 713
        Me.optFOOD4.TabStop = True
        Me.optFOOD4.Text = "4 = นมผสมอย่างเดียว"
        Me.optFOOD4.UseVisualStyleBackColor = True
        '
        'optFOOD2
        '
        Me.optFOOD2.AutoSize = True
        Me.optFOOD2.Location = New System.Drawing.Point(166, 2)
        Me.optFOOD2.Name = "optFOOD2"
        Me.optFOOD2.Size = New System.Drawing.Size(109, 21)
        Me.optFOOD2.TabIndex = 710
        Me.optFOOD2.TabStop = True
        Me.optFOOD2.Text = "2 = นมแม่และน้ำ"
        Me.optFOOD2.UseVisualStyleBackColor = True
        '
        'optFOOD1
        '
        Me.optFOOD1.AutoSize = True
        Me.optFOOD1.Location = New System.Drawing.Point(3, 2)
        Me.optFOOD1.Name = "optFOOD1"
        Me.optFOOD1.Size = New System.Drawing.Size(126, 21)
        Me.optFOOD1.TabIndex = 709
        Me.optFOOD1.TabStop = True
        Me.optFOOD1.Text = "1 = นมแม่อย่างเดียว"
        Me.optFOOD1.UseVisualStyleBackColor = True
        '
        'txtFOOD
        '
        Me.txtFOOD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFOOD.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFOOD.HidePromptOnLeave = True
        Me.txtFOOD.Location = New System.Drawing.Point(193, 80)
        Me.txtFOOD.Mask = "0"
        Me.txtFOOD.Name = "txtFOOD"
        Me.txtFOOD.Size = New System.Drawing.Size(29, 25)
        Me.txtFOOD.TabIndex = 2
        Me.txtFOOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFOOD.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(86, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 17)
        Me.Label1.TabIndex = 824
        Me.Label1.Text = "อาหารที่รับประทาน"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 182)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(163, 17)
        Me.Label42.TabIndex = 828
        Me.Label42.Text = "ข้อมูการตรวจเยี่ยมเด็กแรกคลอด"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(15, 206)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(759, 174)
        Me.ListView1.TabIndex = 827
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'lblBDATE
        '
        Me.lblBDATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBDATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBDATE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBDATE.Location = New System.Drawing.Point(193, 22)
        Me.lblBDATE.Name = "lblBDATE"
        Me.lblBDATE.Size = New System.Drawing.Size(119, 24)
        Me.lblBDATE.TabIndex = 829
        Me.lblBDATE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPPRESULT
        '
        Me.txtPPRESULT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPPRESULT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPPRESULT.HidePromptOnLeave = True
        Me.txtPPRESULT.Location = New System.Drawing.Point(193, 52)
        Me.txtPPRESULT.Mask = "0"
        Me.txtPPRESULT.Name = "txtPPRESULT"
        Me.txtPPRESULT.Size = New System.Drawing.Size(29, 25)
        Me.txtPPRESULT.TabIndex = 1
        Me.txtPPRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPPRESULT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(123, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 17)
        Me.Label2.TabIndex = 831
        Me.Label2.Text = "ผลการตรวจ"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optPPRESULT9)
        Me.Panel1.Controls.Add(Me.optPPRESULT2)
        Me.Panel1.Controls.Add(Me.optPPRESULT1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(225, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(265, 22)
        Me.Panel1.TabIndex = 832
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
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(667, 141)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 35)
        Me.cmdSAVE.TabIndex = 823
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'frmNewbornCare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 402)
        Me.Controls.Add(Me.txtPPRESULT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblBDATE)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtFOOD)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.Label16)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewbornCare"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการดูแลทารกหลังคลอด"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optFOOD3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFOOD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents lblBDATE As System.Windows.Forms.Label
    Friend WithEvents txtPPRESULT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optPPRESULT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optPPRESULT9 As System.Windows.Forms.RadioButton
    Friend WithEvents optPPRESULT2 As System.Windows.Forms.RadioButton
End Class
