<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWomenAdd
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
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFPTYPE = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboNOFPCAUSE = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTOTALSON = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNUMBERSON = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtABORTION = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSTILLBIRTH = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPerson
        '
        Me.lblPerson.Location = New System.Drawing.Point(12, 12)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.AutoSize = True
        Me.lblPerson.Text = "-"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.Text = "การคุมกำเนิด"
        '
        'cboFPTYPE
        '
        Me.cboFPTYPE.Location = New System.Drawing.Point(150, 41)
        Me.cboFPTYPE.Name = "cboFPTYPE"
        Me.cboFPTYPE.Size = New System.Drawing.Size(300, 23)
        Me.cboFPTYPE.TabIndex = 0
        Me.cboFPTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.Text = "สาเหตุที่ไม่คุมกำเนิด"
        '
        'cboNOFPCAUSE
        '
        Me.cboNOFPCAUSE.Location = New System.Drawing.Point(150, 73)
        Me.cboNOFPCAUSE.Name = "cboNOFPCAUSE"
        Me.cboNOFPCAUSE.Size = New System.Drawing.Size(300, 23)
        Me.cboNOFPCAUSE.TabIndex = 1
        Me.cboNOFPCAUSE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label3.Text = "จำนวนบุตรทั้งหมด"
        '
        'txtTOTALSON
        '
        Me.txtTOTALSON.Location = New System.Drawing.Point(150, 105)
        Me.txtTOTALSON.Name = "txtTOTALSON"
        Me.txtTOTALSON.Size = New System.Drawing.Size(60, 23)
        Me.txtTOTALSON.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label4.Text = "จำนวนบุตรมีชีวิต"
        '
        'txtNUMBERSON
        '
        Me.txtNUMBERSON.Location = New System.Drawing.Point(150, 137)
        Me.txtNUMBERSON.Name = "txtNUMBERSON"
        Me.txtNUMBERSON.Size = New System.Drawing.Size(60, 23)
        Me.txtNUMBERSON.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 172)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label5.Text = "จำนวนการแท้ง"
        '
        'txtABORTION
        '
        Me.txtABORTION.Location = New System.Drawing.Point(150, 169)
        Me.txtABORTION.Name = "txtABORTION"
        Me.txtABORTION.Size = New System.Drawing.Size(60, 23)
        Me.txtABORTION.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.Label6.Text = "จำนวนตายคลอด"
        '
        'txtSTILLBIRTH
        '
        Me.txtSTILLBIRTH.Location = New System.Drawing.Point(150, 201)
        Me.txtSTILLBIRTH.Name = "txtSTILLBIRTH"
        Me.txtSTILLBIRTH.Size = New System.Drawing.Size(60, 23)
        Me.txtSTILLBIRTH.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(350, 250)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(108, 32)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmWomenAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 300)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtSTILLBIRTH)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtABORTION)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNUMBERSON)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTOTALSON)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboNOFPCAUSE)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboFPTYPE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPerson)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWomenAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลหญิงวัยเจริญพันธุ์ (WOMEN)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFPTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboNOFPCAUSE As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTOTALSON As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNUMBERSON As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtABORTION As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSTILLBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
