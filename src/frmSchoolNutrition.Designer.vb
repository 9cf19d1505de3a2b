<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form


    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchoolNutrition))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.cboSchool = New System.Windows.Forms.ComboBox()
        Me.cboClass = New System.Windows.Forms.ComboBox()
        Me.optType1 = New System.Windows.Forms.RadioButton()
        Me.optType2 = New System.Windows.Forms.RadioButton()
        Me.optType3 = New System.Windows.Forms.RadioButton()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cboShow = New System.Windows.Forms.ComboBox()
        Me.cmdShow2 = New System.Windows.Forms.Button()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.cmdPrintReport3 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.chkVill.Text = "เลือกสถานศึกษา"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboSchool)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboClass)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Location = New System.Drawing.Point(6, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(988, 43)
        Me.Panel1.TabIndex = 3
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(2, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(110, 22)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = "รายสถานศึกษา"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(114, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(110, 22)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.Text = "รายชั้นเรียน"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'cboSchool
        '
        Me.cboSchool.Location = New System.Drawing.Point(104, 6)
        Me.cboSchool.Name = "cboSchool"
        Me.cboSchool.Size = New System.Drawing.Size(136, 25)
        Me.cboSchool.TabIndex = 6
        '
        'cboClass
        '
        Me.cboClass.Location = New System.Drawing.Point(344, 6)
        Me.cboClass.Name = "cboClass"
        Me.cboClass.Size = New System.Drawing.Size(136, 25)
        Me.cboClass.TabIndex = 7
        '
        'optType1
        '
        Me.optType1.Location = New System.Drawing.Point(2, 2)
        Me.optType1.Name = "optType1"
        Me.optType1.Size = New System.Drawing.Size(159, 22)
        Me.optType1.TabIndex = 8
        Me.optType1.Text = "น้ำหนักตามเกณฑ์อายุ"
        Me.optType1.UseVisualStyleBackColor = True
        '
        'optType2
        '
        Me.optType2.Location = New System.Drawing.Point(163, 2)
        Me.optType2.Name = "optType2"
        Me.optType2.Size = New System.Drawing.Size(159, 22)
        Me.optType2.TabIndex = 9
        Me.optType2.Text = "ส่วนสูงตามเกณฑ์อายุ"
        Me.optType2.UseVisualStyleBackColor = True
        '
        'optType3
        '
        Me.optType3.Location = New System.Drawing.Point(324, 2)
        Me.optType3.Name = "optType3"
        Me.optType3.Size = New System.Drawing.Size(180, 22)
        Me.optType3.TabIndex = 10
        Me.optType3.Text = "น้ำหนักตามเกณฑ์ส่วนสูง"
        Me.optType3.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Location = New System.Drawing.Point(6, 81)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(110, 27)
        Me.cmdProcess.TabIndex = 11
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 22)
        Me.Label4.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(486, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 22)
        Me.Label5.TabIndex = 13
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 112)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 14
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Chart2
        '
        Me.Chart2.Location = New System.Drawing.Point(6, 296)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Size = New System.Drawing.Size(988, 220)
        Me.Chart2.TabIndex = 15
        Me.Chart2.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
        Me.Chart2.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Legend1"))
        Me.Chart2.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("Series1"))
        '
        'cboShow
        '
        Me.cboShow.Location = New System.Drawing.Point(104, 520)
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(136, 25)
        Me.cboShow.TabIndex = 16
        '
        'cmdShow2
        '
        Me.cmdShow2.Location = New System.Drawing.Point(246, 520)
        Me.cmdShow2.Name = "cmdShow2"
        Me.cmdShow2.Size = New System.Drawing.Size(110, 27)
        Me.cmdShow2.TabIndex = 17
        Me.cmdShow2.Text = "แสดงรายชื่อ"
        Me.cmdShow2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Location = New System.Drawing.Point(486, 520)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport1.TabIndex = 18
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(726, 520)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 19
        Me.cmdPrintReport2.Text = "พิมพ์รายชื่อ"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport3
        '
        Me.cmdPrintReport3.Location = New System.Drawing.Point(6, 551)
        Me.cmdPrintReport3.Name = "cmdPrintReport3"
        Me.cmdPrintReport3.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport3.TabIndex = 20
        Me.cmdPrintReport3.Text = "พิมพ์รายชั้นเรียน"
        Me.cmdPrintReport3.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(246, 551)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 22)
        Me.Label17.TabIndex = 21
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 582)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 200)
        Me.ListView2.TabIndex = 22
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optType1)
        Me.Panel4.Controls.Add(Me.optType2)
        Me.Panel4.Controls.Add(Me.optType3)
        Me.Panel4.Location = New System.Drawing.Point(6, 786)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(508, 26)
        Me.Panel4.TabIndex = 23
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.RadioButton1)
        Me.Panel6.Controls.Add(Me.RadioButton2)
        Me.Panel6.Location = New System.Drawing.Point(486, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(228, 26)
        Me.Panel6.TabIndex = 24
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(824, 786)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(136, 25)
        Me.ComboBox1.TabIndex = 25
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(6, 817)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(230, 24)
        Me.CheckBox1.TabIndex = 26
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 17)
        Me.Label22.TabIndex = 27
        Me.Label22.AutoSize = True
        Me.Label22.Text = "ตั้งแต่วันที่"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(246, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 28
        Me.Label7.AutoSize = True
        Me.Label7.Text = "ถึงวันที่"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 29
        Me.Label1.AutoSize = True
        Me.Label1.Text = "สถานศึกษา"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(246, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 30
        Me.Label6.AutoSize = True
        Me.Label6.Text = "ชั้นเรียน"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 524)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 31
        Me.Label3.AutoSize = True
        Me.Label3.Text = "แสดง"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(726, 790)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 32
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ComboBox1"
        '
        'frmSchoolNutrition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdShow2)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.cmdPrintReport3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSchoolNutrition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานภาวะโภชนาการนักเรียน"
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
