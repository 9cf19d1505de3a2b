<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdProcess As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptDSPM))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cboShow1 = New System.Windows.Forms.ComboBox()
        Me.cboShow2 = New System.Windows.Forms.ComboBox()
        Me.cboShow3 = New System.Windows.Forms.ComboBox()
        Me.cmdShow2 = New System.Windows.Forms.Button()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 6)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 22)
        Me.DateTimePicker1.TabIndex = 0
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(344, 6)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(136, 22)
        Me.DateTimePicker2.TabIndex = 1
        '
        'chkVill
        '
        Me.chkVill.Location = New System.Drawing.Point(486, 6)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(230, 24)
        Me.chkVill.TabIndex = 2
        Me.chkVill.Text = "เลือกหมู่บ้าน"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.Location = New System.Drawing.Point(824, 6)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(136, 25)
        Me.cboVillage.TabIndex = 3
        '
        'cmdProcess
        '
        Me.cmdProcess.Location = New System.Drawing.Point(6, 37)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(110, 27)
        Me.cmdProcess.TabIndex = 4
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 22)
        Me.Label4.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(486, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 22)
        Me.Label5.TabIndex = 6
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 68)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 200)
        Me.ListView1.TabIndex = 7
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'cboShow1
        '
        Me.cboShow1.Location = New System.Drawing.Point(104, 272)
        Me.cboShow1.Name = "cboShow1"
        Me.cboShow1.Items.AddRange(New Object() {"ทั้งหมด", "9 เดือน", "18 เดือน", "30 เดือน", "42 เดือน", "60 เดือน"})
        Me.cboShow1.Size = New System.Drawing.Size(136, 25)
        Me.cboShow1.TabIndex = 8
        '
        'cboShow2
        '
        Me.cboShow2.Location = New System.Drawing.Point(344, 272)
        Me.cboShow2.Name = "cboShow2"
        Me.cboShow2.Items.AddRange(New Object() {"ทั้งหมด"})
        Me.cboShow2.Size = New System.Drawing.Size(136, 25)
        Me.cboShow2.TabIndex = 9
        '
        'cboShow3
        '
        Me.cboShow3.Location = New System.Drawing.Point(584, 272)
        Me.cboShow3.Name = "cboShow3"
        Me.cboShow3.Items.AddRange(New Object() {"ทั้งหมด", "ได้รับการคัดกรอง", "ยังไม่ได้รับการคัดกรอง"})
        Me.cboShow3.Size = New System.Drawing.Size(136, 25)
        Me.cboShow3.TabIndex = 10
        '
        'cmdShow2
        '
        Me.cmdShow2.Location = New System.Drawing.Point(726, 272)
        Me.cmdShow2.Name = "cmdShow2"
        Me.cmdShow2.Size = New System.Drawing.Size(110, 27)
        Me.cmdShow2.TabIndex = 11
        Me.cmdShow2.Text = "แสดงรายชื่อ"
        Me.cmdShow2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Location = New System.Drawing.Point(6, 303)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport1.TabIndex = 12
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(246, 303)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 13
        Me.cmdPrintReport2.Text = "พิมพ์รายชื่อ"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(486, 303)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 22)
        Me.Label17.TabIndex = 14
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 334)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 200)
        Me.ListView2.TabIndex = 15
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.AutoSize = True
        Me.Label6.Text = "ตั้งแต่วันที่"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(246, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ถึงวันที่"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(726, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.AutoSize = True
        Me.Label1.Text = "หมู่บ้าน"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 276)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 19
        Me.Label8.AutoSize = True
        Me.Label8.Text = "แสดง"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(246, 276)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 20
        Me.Label7.AutoSize = True
        Me.Label7.Text = "แสดง"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(486, 276)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 21
        Me.Label10.AutoSize = True
        Me.Label10.Text = "แสดง"
        '
        'frmRptDSPM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 544)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cboShow1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboShow2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboShow3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdShow2)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ListView2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptDSPM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานการคัดกรองพัฒนาการเด็ก (DSPM)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
