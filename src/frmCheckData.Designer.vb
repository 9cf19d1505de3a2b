Partial Class frmCheckData
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckData))
        Me.optChk1 = New System.Windows.Forms.RadioButton()
        Me.optChk2 = New System.Windows.Forms.RadioButton()
        Me.optChk3 = New System.Windows.Forms.RadioButton()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optChk1
        '
        Me.optChk1.Location = New System.Drawing.Point(2, 2)
        Me.optChk1.Name = "optChk1"
        Me.optChk1.Size = New System.Drawing.Size(131, 22)
        Me.optChk1.TabIndex = 0
        Me.optChk1.Text = "ตรวจสอบแบบที่ 1"
        Me.optChk1.UseVisualStyleBackColor = True
        '
        'optChk2
        '
        Me.optChk2.Location = New System.Drawing.Point(135, 2)
        Me.optChk2.Name = "optChk2"
        Me.optChk2.Size = New System.Drawing.Size(131, 22)
        Me.optChk2.TabIndex = 1
        Me.optChk2.Text = "ตรวจสอบแบบที่ 2"
        Me.optChk2.UseVisualStyleBackColor = True
        '
        'optChk3
        '
        Me.optChk3.Location = New System.Drawing.Point(268, 2)
        Me.optChk3.Name = "optChk3"
        Me.optChk3.Size = New System.Drawing.Size(131, 22)
        Me.optChk3.TabIndex = 2
        Me.optChk3.Text = "ตรวจสอบแบบที่ 3"
        Me.optChk3.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.Location = New System.Drawing.Point(6, 6)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(230, 24)
        Me.chkAll.TabIndex = 3
        Me.chkAll.Text = "เลือกทั้งหมด"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.RadioButton5)
        Me.Panel1.Controls.Add(Me.RadioButton6)
        Me.Panel1.Location = New System.Drawing.Point(246, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 26)
        Me.Panel1.TabIndex = 4
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 37)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 22)
        Me.DateTimePicker1.TabIndex = 5
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(344, 37)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(136, 22)
        Me.DateTimePicker2.TabIndex = 6
        '
        'cmdCheck
        '
        Me.cmdCheck.Location = New System.Drawing.Point(486, 37)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(110, 27)
        Me.cmdCheck.TabIndex = 7
        Me.cmdCheck.Text = "ตรวจสอบ"
        Me.cmdCheck.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(726, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 22)
        Me.Label3.TabIndex = 8
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 68)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 160)
        Me.ListView1.TabIndex = 9
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.CheckBoxes = True
        '
        'ListView3
        '
        Me.ListView3.Location = New System.Drawing.Point(6, 232)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(988, 160)
        Me.ListView3.TabIndex = 10
        Me.ListView3.FullRowSelect = True
        Me.ListView3.GridLines = True
        Me.ListView3.HideSelection = False
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(104, 396)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 25)
        Me.TextBox1.TabIndex = 11
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(344, 396)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(136, 25)
        Me.TextBox2.TabIndex = 12
        '
        'Chart1
        '
        Me.Chart1.Location = New System.Drawing.Point(6, 427)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(988, 200)
        Me.Chart1.TabIndex = 13
        Me.Chart1.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
        Me.Chart1.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Legend1"))
        Me.Chart1.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("Series1"))
        '
        'Chart2
        '
        Me.Chart2.Location = New System.Drawing.Point(6, 631)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Size = New System.Drawing.Size(988, 200)
        Me.Chart2.TabIndex = 14
        Me.Chart2.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
        Me.Chart2.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Legend1"))
        Me.Chart2.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("Series1"))
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 835)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 160)
        Me.ListView2.TabIndex = 15
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optChk1)
        Me.Panel2.Controls.Add(Me.optChk2)
        Me.Panel2.Controls.Add(Me.optChk3)
        Me.Panel2.Location = New System.Drawing.Point(6, 999)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(403, 26)
        Me.Panel2.TabIndex = 16
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(486, 999)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(230, 24)
        Me.CheckBox1.TabIndex = 17
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(324, 2)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(60, 22)
        Me.RadioButton5.TabIndex = 18
        Me.RadioButton5.Text = "1 ปี"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(247, 2)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton4.TabIndex = 19
        Me.RadioButton4.Text = "1 เดือน"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(170, 2)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton3.TabIndex = 20
        Me.RadioButton3.Text = "1 เดือน"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(79, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(89, 22)
        Me.RadioButton2.TabIndex = 21
        Me.RadioButton2.Text = "1 สัปดาห์"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(2, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton1.TabIndex = 22
        Me.RadioButton1.Text = "ทั้งหมด"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(386, 2)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(131, 22)
        Me.RadioButton6.TabIndex = 23
        Me.RadioButton6.Text = "กำหนดช่วงวันที่"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 24
        Me.Label12.AutoSize = True
        Me.Label12.Text = "ตั้งแต่วันที่"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(246, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 25
        Me.Label1.AutoSize = True
        Me.Label1.Text = "ถึงวันที่"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 400)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.AutoSize = True
        Me.Label2.Text = "จำนวนทั้งหมด"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 400)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 27
        Me.Label4.AutoSize = True
        Me.Label4.Text = "จำนวนไม่ผ่าน"
        '
        'frmCheckData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCheck)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ListView3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCheckData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตรวจสอบคุณภาพข้อมูล 43 แฟ้ม"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
