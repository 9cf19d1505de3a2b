<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCUPdoseDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCUPdoseDetail))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.txtDoseCode = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDOSE2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDOSE1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDOSE3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDose22 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDose12 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.cmdDrugSearch)
        Me.GroupBox1.Controls.Add(Me.txtDoseCode)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDOSE2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDOSE1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(891, 144)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูลวิธีใช่ยาในเครือข่าย"
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(278, 33)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 984
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'txtDoseCode
        '
        Me.txtDoseCode.BackColor = System.Drawing.Color.Yellow
        Me.txtDoseCode.Location = New System.Drawing.Point(153, 37)
        Me.txtDoseCode.Name = "txtDoseCode"
        Me.txtDoseCode.Size = New System.Drawing.Size(119, 23)
        Me.txtDoseCode.TabIndex = 944
        Me.txtDoseCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 16)
        Me.Label3.TabIndex = 945
        Me.Label3.Text = "รหัส รพ.แม่ข่าย"
        '
        'txtDOSE2
        '
        Me.txtDOSE2.Location = New System.Drawing.Point(153, 95)
        Me.txtDOSE2.Name = "txtDOSE2"
        Me.txtDOSE2.Size = New System.Drawing.Size(687, 23)
        Me.txtDOSE2.TabIndex = 940
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 941
        Me.Label1.Text = "รหัส/คำย่อ ในการบันทึก"
        '
        'txtDOSE1
        '
        Me.txtDOSE1.Location = New System.Drawing.Point(153, 66)
        Me.txtDOSE1.Name = "txtDOSE1"
        Me.txtDOSE1.Size = New System.Drawing.Size(687, 23)
        Me.txtDOSE1.TabIndex = 938
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(78, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 16)
        Me.Label6.TabIndex = 939
        Me.Label6.Text = "วิธีการใช้ยา"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDOSE3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtDose22)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDose12)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 173)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(891, 156)
        Me.GroupBox2.TabIndex = 985
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "แก้ไขวิธีใช้ยา"
        '
        'txtDOSE3
        '
        Me.txtDOSE3.Location = New System.Drawing.Point(153, 99)
        Me.txtDOSE3.Name = "txtDOSE3"
        Me.txtDOSE3.Size = New System.Drawing.Size(166, 23)
        Me.txtDOSE3.TabIndex = 985
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 16)
        Me.Label2.TabIndex = 986
        Me.Label2.Text = "คำย่อที่ใช้ในการพิมพ์"
        '
        'txtDose22
        '
        Me.txtDose22.Location = New System.Drawing.Point(153, 70)
        Me.txtDose22.Name = "txtDose22"
        Me.txtDose22.Size = New System.Drawing.Size(687, 23)
        Me.txtDose22.TabIndex = 940
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 941
        Me.Label5.Text = "รหัส/คำย่อ ในการบันทึก"
        '
        'txtDose12
        '
        Me.txtDose12.Location = New System.Drawing.Point(153, 41)
        Me.txtDose12.Name = "txtDose12"
        Me.txtDose12.Size = New System.Drawing.Size(687, 23)
        Me.txtDose12.TabIndex = 938
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(78, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 16)
        Me.Label7.TabIndex = 939
        Me.Label7.Text = "วิธีการใช้ยา"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(806, 335)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 40)
        Me.cmdSAVE.TabIndex = 986
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'frmCUPdoseDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 385)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmCUPdoseDetail"
        Me.Text = "ปรับปรุงวิธีการใช้ยาในเครือข่าย"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDoseCode As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDOSE2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDOSE1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdDrugSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDose22 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDose12 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents txtDOSE3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
