<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRerferIn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRerferIn))
        Me.lblREFERINHOSP = New System.Windows.Forms.Label
        Me.txtREFERINHOSP = New System.Windows.Forms.MaskedTextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCAUSEIN = New System.Windows.Forms.MaskedTextBox
        Me.optCAUSEIN1 = New System.Windows.Forms.RadioButton
        Me.optCAUSEIN2 = New System.Windows.Forms.RadioButton
        Me.optCAUSEIN3 = New System.Windows.Forms.RadioButton
        Me.optCAUSEIN4 = New System.Windows.Forms.RadioButton
        Me.optCAUSEIN5 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtREFERNO = New System.Windows.Forms.TextBox
        Me.cmdCancle = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdHospDeath = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblREFERINHOSP
        '
        Me.lblREFERINHOSP.BackColor = System.Drawing.Color.White
        Me.lblREFERINHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREFERINHOSP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblREFERINHOSP.Location = New System.Drawing.Point(254, 24)
        Me.lblREFERINHOSP.Name = "lblREFERINHOSP"
        Me.lblREFERINHOSP.Size = New System.Drawing.Size(352, 24)
        Me.lblREFERINHOSP.TabIndex = 663
        Me.lblREFERINHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtREFERINHOSP
        '
        Me.txtREFERINHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtREFERINHOSP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtREFERINHOSP.HidePromptOnLeave = True
        Me.txtREFERINHOSP.Location = New System.Drawing.Point(192, 25)
        Me.txtREFERINHOSP.Mask = "00000"
        Me.txtREFERINHOSP.Name = "txtREFERINHOSP"
        Me.txtREFERINHOSP.Size = New System.Drawing.Size(56, 25)
        Me.txtREFERINHOSP.TabIndex = 1
        Me.txtREFERINHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtREFERINHOSP.ValidatingType = GetType(Integer)
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(46, 28)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(139, 17)
        Me.Label86.TabIndex = 662
        Me.Label86.Text = "สถานพยาบาลที่ส่งผู้ป่วยมา"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(29, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(156, 17)
        Me.Label1.TabIndex = 665
        Me.Label1.Text = "สาเหตุการส่งผู้ป่วยมารับบริการ"
        '
        'txtCAUSEIN
        '
        Me.txtCAUSEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCAUSEIN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCAUSEIN.HidePromptOnLeave = True
        Me.txtCAUSEIN.Location = New System.Drawing.Point(192, 53)
        Me.txtCAUSEIN.Mask = "0"
        Me.txtCAUSEIN.Name = "txtCAUSEIN"
        Me.txtCAUSEIN.Size = New System.Drawing.Size(56, 25)
        Me.txtCAUSEIN.TabIndex = 2
        Me.txtCAUSEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optCAUSEIN1
        '
        Me.optCAUSEIN1.AutoSize = True
        Me.optCAUSEIN1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optCAUSEIN1.Location = New System.Drawing.Point(254, 54)
        Me.optCAUSEIN1.Name = "optCAUSEIN1"
        Me.optCAUSEIN1.Size = New System.Drawing.Size(168, 21)
        Me.optCAUSEIN1.TabIndex = 667
        Me.optCAUSEIN1.TabStop = True
        Me.optCAUSEIN1.Text = "1 = เพื่อการวินิจฉัยและรักษา"
        Me.optCAUSEIN1.UseVisualStyleBackColor = True
        '
        'optCAUSEIN2
        '
        Me.optCAUSEIN2.AutoSize = True
        Me.optCAUSEIN2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optCAUSEIN2.Location = New System.Drawing.Point(254, 78)
        Me.optCAUSEIN2.Name = "optCAUSEIN2"
        Me.optCAUSEIN2.Size = New System.Drawing.Size(124, 21)
        Me.optCAUSEIN2.TabIndex = 668
        Me.optCAUSEIN2.TabStop = True
        Me.optCAUSEIN2.Text = "2 = เพื่อการวินิจฉัย"
        Me.optCAUSEIN2.UseVisualStyleBackColor = True
        '
        'optCAUSEIN3
        '
        Me.optCAUSEIN3.AutoSize = True
        Me.optCAUSEIN3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optCAUSEIN3.Location = New System.Drawing.Point(254, 102)
        Me.optCAUSEIN3.Name = "optCAUSEIN3"
        Me.optCAUSEIN3.Size = New System.Drawing.Size(195, 21)
        Me.optCAUSEIN3.TabIndex = 669
        Me.optCAUSEIN3.TabStop = True
        Me.optCAUSEIN3.Text = "3 = เพื่อการรักษาและฟื้นฟูต่อเนื่อง"
        Me.optCAUSEIN3.UseVisualStyleBackColor = True
        '
        'optCAUSEIN4
        '
        Me.optCAUSEIN4.AutoSize = True
        Me.optCAUSEIN4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optCAUSEIN4.Location = New System.Drawing.Point(254, 126)
        Me.optCAUSEIN4.Name = "optCAUSEIN4"
        Me.optCAUSEIN4.Size = New System.Drawing.Size(160, 21)
        Me.optCAUSEIN4.TabIndex = 670
        Me.optCAUSEIN4.TabStop = True
        Me.optCAUSEIN4.Text = "4 = เพื่อการดูแลต่อใกล้บ้าน"
        Me.optCAUSEIN4.UseVisualStyleBackColor = True
        '
        'optCAUSEIN5
        '
        Me.optCAUSEIN5.AutoSize = True
        Me.optCAUSEIN5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optCAUSEIN5.Location = New System.Drawing.Point(254, 150)
        Me.optCAUSEIN5.Name = "optCAUSEIN5"
        Me.optCAUSEIN5.Size = New System.Drawing.Size(182, 21)
        Me.optCAUSEIN5.TabIndex = 671
        Me.optCAUSEIN5.TabStop = True
        Me.optCAUSEIN5.Text = "5 = ตามความต้องการของผู้ป่วย"
        Me.optCAUSEIN5.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(82, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(103, 17)
        Me.Label2.TabIndex = 672
        Me.Label2.Text = "เลขที่ใบส่งตัว (ถ้ามี)"
        '
        'txtREFERNO
        '
        Me.txtREFERNO.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtREFERNO.Location = New System.Drawing.Point(192, 179)
        Me.txtREFERNO.Name = "txtREFERNO"
        Me.txtREFERNO.Size = New System.Drawing.Size(198, 25)
        Me.txtREFERNO.TabIndex = 3
        '
        'cmdCancle
        '
        Me.cmdCancle.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdCancle.Image = Global.FenvaTro.My.Resources.Resources.a_cancle
        Me.cmdCancle.Location = New System.Drawing.Point(335, 217)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(123, 40)
        Me.cmdCancle.TabIndex = 675
        Me.cmdCancle.Text = "   ยกเลิก"
        Me.cmdCancle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancle.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(206, 217)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(123, 40)
        Me.cmdSave.TabIndex = 674
        Me.cmdSave.Text = "   บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdHospDeath.Image = Global.FenvaTro.My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(612, 22)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 664
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'frmRerferIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtREFERNO)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.optCAUSEIN5)
        Me.Controls.Add(Me.optCAUSEIN4)
        Me.Controls.Add(Me.optCAUSEIN3)
        Me.Controls.Add(Me.optCAUSEIN2)
        Me.Controls.Add(Me.optCAUSEIN1)
        Me.Controls.Add(Me.txtCAUSEIN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblREFERINHOSP)
        Me.Controls.Add(Me.txtREFERINHOSP)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.cmdHospDeath)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRerferIn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลรับส่งต่อจาก (Refer In)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblREFERINHOSP As System.Windows.Forms.Label
    Friend WithEvents txtREFERINHOSP As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCAUSEIN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optCAUSEIN1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCAUSEIN2 As System.Windows.Forms.RadioButton
    Friend WithEvents optCAUSEIN3 As System.Windows.Forms.RadioButton
    Friend WithEvents optCAUSEIN4 As System.Windows.Forms.RadioButton
    Friend WithEvents optCAUSEIN5 As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtREFERNO As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancle As System.Windows.Forms.Button
End Class
