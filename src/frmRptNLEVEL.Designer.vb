<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdProcess As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptNLEVEL))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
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
        'optType1
        '
        Me.optType1.Location = New System.Drawing.Point(6, 37)
        Me.optType1.Name = "optType1"
        Me.optType1.Size = New System.Drawing.Size(230, 24)
        Me.optType1.TabIndex = 4
        Me.optType1.Text = "น้ำหนักตามเกณฑ์อายุ"
        Me.optType1.UseVisualStyleBackColor = True
        '
        'optType2
        '
        Me.optType2.Location = New System.Drawing.Point(246, 37)
        Me.optType2.Name = "optType2"
        Me.optType2.Size = New System.Drawing.Size(230, 24)
        Me.optType2.TabIndex = 5
        Me.optType2.Text = "ส่วนสูงตามเกณฑ์อายุ"
        Me.optType2.UseVisualStyleBackColor = True
        '
        'optType3
        '
        Me.optType3.Location = New System.Drawing.Point(486, 37)
        Me.optType3.Name = "optType3"
        Me.optType3.Size = New System.Drawing.Size(230, 24)
        Me.optType3.TabIndex = 6
        Me.optType3.Text = "น้ำหนักตามเกณฑ์ส่วนสูง"
        Me.optType3.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Location = New System.Drawing.Point(726, 37)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(110, 27)
        Me.cmdProcess.TabIndex = 7
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 22)
        Me.Label4.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(246, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 22)
        Me.Label5.TabIndex = 9
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 94)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 10
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Chart2
        '
        Me.Chart2.Location = New System.Drawing.Point(6, 278)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Size = New System.Drawing.Size(988, 220)
        Me.Chart2.TabIndex = 11
        Me.Chart2.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
        Me.Chart2.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Legend1"))
        Me.Chart2.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("Series1"))
        '
        'cboShow
        '
        Me.cboShow.Location = New System.Drawing.Point(104, 502)
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(136, 25)
        Me.cboShow.TabIndex = 12
        '
        'cmdShow2
        '
        Me.cmdShow2.Location = New System.Drawing.Point(246, 502)
        Me.cmdShow2.Name = "cmdShow2"
        Me.cmdShow2.Size = New System.Drawing.Size(110, 27)
        Me.cmdShow2.TabIndex = 13
        Me.cmdShow2.Text = "แสดงรายชื่อ"
        Me.cmdShow2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Location = New System.Drawing.Point(486, 502)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport1.TabIndex = 14
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(726, 502)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 15
        Me.cmdPrintReport2.Text = "พิมพ์รายชื่อ"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport3
        '
        Me.cmdPrintReport3.Location = New System.Drawing.Point(6, 533)
        Me.cmdPrintReport3.Name = "cmdPrintReport3"
        Me.cmdPrintReport3.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport3.TabIndex = 16
        Me.cmdPrintReport3.Text = "พิมพ์กราฟ"
        Me.cmdPrintReport3.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(246, 533)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 22)
        Me.Label17.TabIndex = 17
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 564)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 200)
        Me.ListView2.TabIndex = 18
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 19
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ตั้งแต่วันที่"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(246, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 17)
        Me.Label22.TabIndex = 20
        Me.Label22.AutoSize = True
        Me.Label22.Text = "ถึงวันที่"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(726, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 21
        Me.Label7.AutoSize = True
        Me.Label7.Text = "หมู่บ้าน"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 506)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 22
        Me.Label1.AutoSize = True
        Me.Label1.Text = "แสดง"
        '
        'frmRptNLEVEL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.optType1)
        Me.Controls.Add(Me.optType2)
        Me.Controls.Add(Me.optType3)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdShow2)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.cmdPrintReport3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ListView2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptNLEVEL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก"
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
