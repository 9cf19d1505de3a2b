Partial Class frmANCdetail
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optANCRESULT9 As System.Windows.Forms.RadioButton
    Friend WithEvents optANCRESULT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optANCRESULT1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtANCRESULT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtGA As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDateServ As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEdema As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboEdema As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFHS1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optFHS1 As System.Windows.Forms.RadioButton
    Friend WithEvents optFHS0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFHS2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPresent As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboPresent As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPosition As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboPosition As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHF1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboHF As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optNipple9 As System.Windows.Forms.RadioButton
    Friend WithEvents optNipple2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNipple1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtNipple As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBreast9 As System.Windows.Forms.RadioButton
    Friend WithEvents optBreast2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBreast1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBreast As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmANCdetail))
        Me.optPregtype1 = New System.Windows.Forms.RadioButton()
        Me.optPregtype2 = New System.Windows.Forms.RadioButton()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optANCRESULT9 = New System.Windows.Forms.RadioButton()
        Me.optANCRESULT2 = New System.Windows.Forms.RadioButton()
        Me.optANCRESULT1 = New System.Windows.Forms.RadioButton()
        Me.txtANCRESULT = New System.Windows.Forms.MaskedTextBox()
        Me.txtGA = New System.Windows.Forms.TextBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.txtEdema = New System.Windows.Forms.MaskedTextBox()
        Me.cboEdema = New System.Windows.Forms.ComboBox()
        Me.txtFHS1 = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optFHS1 = New System.Windows.Forms.RadioButton()
        Me.optFHS0 = New System.Windows.Forms.RadioButton()
        Me.txtFHS2 = New System.Windows.Forms.TextBox()
        Me.txtPresent = New System.Windows.Forms.MaskedTextBox()
        Me.cboPresent = New System.Windows.Forms.ComboBox()
        Me.txtPosition = New System.Windows.Forms.MaskedTextBox()
        Me.cboPosition = New System.Windows.Forms.ComboBox()
        Me.txtHF1 = New System.Windows.Forms.MaskedTextBox()
        Me.cboHF = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optNipple9 = New System.Windows.Forms.RadioButton()
        Me.optNipple2 = New System.Windows.Forms.RadioButton()
        Me.optNipple1 = New System.Windows.Forms.RadioButton()
        Me.txtNipple = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optBreast9 = New System.Windows.Forms.RadioButton()
        Me.optBreast2 = New System.Windows.Forms.RadioButton()
        Me.optBreast1 = New System.Windows.Forms.RadioButton()
        Me.txtBreast = New System.Windows.Forms.MaskedTextBox()
        Me.txtHF2 = New System.Windows.Forms.TextBox()
        Me.Numson = New System.Windows.Forms.NumericUpDown()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'optPregtype1
        '
        Me.optPregtype1.Location = New System.Drawing.Point(2, 2)
        Me.optPregtype1.Name = "optPregtype1"
        Me.optPregtype1.Size = New System.Drawing.Size(103, 22)
        Me.optPregtype1.TabIndex = 0
        Me.optPregtype1.Text = "ครรภ์เดี่ยว"
        Me.optPregtype1.UseVisualStyleBackColor = True
        '
        'optPregtype2
        '
        Me.optPregtype2.Location = New System.Drawing.Point(107, 2)
        Me.optPregtype2.Name = "optPregtype2"
        Me.optPregtype2.Size = New System.Drawing.Size(82, 22)
        Me.optPregtype2.TabIndex = 1
        Me.optPregtype2.Text = "ครรภ์แฝด"
        Me.optPregtype2.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 6)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 2
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox2.Controls.Add(Me.txtGA)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtANCRESULT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtHF1)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cboHF)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtHF2)
        Me.GroupBox2.Controls.Add(Me.txtPosition)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboPosition)
        Me.GroupBox2.Controls.Add(Me.txtPresent)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboPresent)
        Me.GroupBox2.Controls.Add(Me.txtFHS1)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtFHS2)
        Me.GroupBox2.Controls.Add(Me.txtEdema)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboEdema)
        Me.GroupBox2.Controls.Add(Me.txtBreast)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtNipple)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Numson)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 190)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 183)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Text = "ข้อมูลการตรวจครรภ์"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(6, 377)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(110, 27)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "เพิ่ม"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(246, 377)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(486, 377)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(110, 27)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "ลบ"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(726, 377)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 7
        Me.cmdPrintReport2.Text = "พิมพ์"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optANCRESULT1)
        Me.Panel5.Controls.Add(Me.optANCRESULT2)
        Me.Panel5.Controls.Add(Me.optANCRESULT9)
        Me.Panel5.Location = New System.Drawing.Point(6, 408)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(298, 26)
        Me.Panel5.TabIndex = 8
        '
        'optANCRESULT9
        '
        Me.optANCRESULT9.Location = New System.Drawing.Point(191, 2)
        Me.optANCRESULT9.Name = "optANCRESULT9"
        Me.optANCRESULT9.Size = New System.Drawing.Size(103, 22)
        Me.optANCRESULT9.TabIndex = 9
        Me.optANCRESULT9.Text = "9 : ไม่ทราบ"
        Me.optANCRESULT9.UseVisualStyleBackColor = True
        '
        'optANCRESULT2
        '
        Me.optANCRESULT2.Location = New System.Drawing.Point(86, 2)
        Me.optANCRESULT2.Name = "optANCRESULT2"
        Me.optANCRESULT2.Size = New System.Drawing.Size(103, 22)
        Me.optANCRESULT2.TabIndex = 10
        Me.optANCRESULT2.Text = "2 : ผิดปกติ"
        Me.optANCRESULT2.UseVisualStyleBackColor = True
        '
        'optANCRESULT1
        '
        Me.optANCRESULT1.Location = New System.Drawing.Point(2, 2)
        Me.optANCRESULT1.Name = "optANCRESULT1"
        Me.optANCRESULT1.Size = New System.Drawing.Size(82, 22)
        Me.optANCRESULT1.TabIndex = 11
        Me.optANCRESULT1.Text = "1 : ปกติ"
        Me.optANCRESULT1.UseVisualStyleBackColor = True
        '
        'txtANCRESULT
        '
        Me.txtANCRESULT.Location = New System.Drawing.Point(584, 22)
        Me.txtANCRESULT.Name = "txtANCRESULT"
        Me.txtANCRESULT.Size = New System.Drawing.Size(136, 25)
        Me.txtANCRESULT.TabIndex = 12
        Me.txtANCRESULT.Mask = "0"
        '
        'txtGA
        '
        Me.txtGA.Location = New System.Drawing.Point(344, 22)
        Me.txtGA.Name = "txtGA"
        Me.txtGA.Size = New System.Drawing.Size(136, 25)
        Me.txtGA.TabIndex = 13
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Location = New System.Drawing.Point(104, 146)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(60, 25)
        Me.txtPROVIDER.TabIndex = 14
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.Location = New System.Drawing.Point(168, 146)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(312, 25)
        Me.cboPROVIDER.TabIndex = 15
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(220, 22)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker4.TabIndex = 16
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Location = New System.Drawing.Point(104, 22)
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(112, 25)
        Me.txtDATE_SERV.TabIndex = 17
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'txtEdema
        '
        Me.txtEdema.Location = New System.Drawing.Point(104, 115)
        Me.txtEdema.Name = "txtEdema"
        Me.txtEdema.Size = New System.Drawing.Size(60, 25)
        Me.txtEdema.TabIndex = 18
        '
        'cboEdema
        '
        Me.cboEdema.Location = New System.Drawing.Point(168, 115)
        Me.cboEdema.Name = "cboEdema"
        Me.cboEdema.Size = New System.Drawing.Size(312, 25)
        Me.cboEdema.TabIndex = 19
        '
        'txtFHS1
        '
        Me.txtFHS1.Location = New System.Drawing.Point(584, 84)
        Me.txtFHS1.Name = "txtFHS1"
        Me.txtFHS1.Size = New System.Drawing.Size(70, 25)
        Me.txtFHS1.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optFHS0)
        Me.Panel3.Controls.Add(Me.optFHS1)
        Me.Panel3.Location = New System.Drawing.Point(486, 408)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(221, 26)
        Me.Panel3.TabIndex = 21
        '
        'optFHS1
        '
        Me.optFHS1.Location = New System.Drawing.Point(121, 2)
        Me.optFHS1.Name = "optFHS1"
        Me.optFHS1.Size = New System.Drawing.Size(96, 22)
        Me.optFHS1.TabIndex = 22
        Me.optFHS1.Text = "1 : ได้ยิน"
        Me.optFHS1.UseVisualStyleBackColor = True
        '
        'optFHS0
        '
        Me.optFHS0.Location = New System.Drawing.Point(2, 2)
        Me.optFHS0.Name = "optFHS0"
        Me.optFHS0.Size = New System.Drawing.Size(117, 22)
        Me.optFHS0.TabIndex = 23
        Me.optFHS0.Text = "0 : ไม่ได้ยิน"
        Me.optFHS0.UseVisualStyleBackColor = True
        '
        'txtFHS2
        '
        Me.txtFHS2.Location = New System.Drawing.Point(658, 84)
        Me.txtFHS2.Name = "txtFHS2"
        Me.txtFHS2.Size = New System.Drawing.Size(56, 25)
        Me.txtFHS2.TabIndex = 24
        '
        'txtPresent
        '
        Me.txtPresent.Location = New System.Drawing.Point(104, 84)
        Me.txtPresent.Name = "txtPresent"
        Me.txtPresent.Size = New System.Drawing.Size(60, 25)
        Me.txtPresent.TabIndex = 25
        '
        'cboPresent
        '
        Me.cboPresent.Location = New System.Drawing.Point(168, 84)
        Me.cboPresent.Name = "cboPresent"
        Me.cboPresent.Size = New System.Drawing.Size(312, 25)
        Me.cboPresent.TabIndex = 26
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(344, 53)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(60, 25)
        Me.txtPosition.TabIndex = 27
        '
        'cboPosition
        '
        Me.cboPosition.Location = New System.Drawing.Point(408, 53)
        Me.cboPosition.Name = "cboPosition"
        Me.cboPosition.Size = New System.Drawing.Size(312, 25)
        Me.cboPosition.TabIndex = 28
        '
        'txtHF1
        '
        Me.txtHF1.Location = New System.Drawing.Point(824, 22)
        Me.txtHF1.Name = "txtHF1"
        Me.txtHF1.Size = New System.Drawing.Size(70, 25)
        Me.txtHF1.TabIndex = 29
        '
        'cboHF
        '
        Me.cboHF.Location = New System.Drawing.Point(104, 53)
        Me.cboHF.Name = "cboHF"
        Me.cboHF.Size = New System.Drawing.Size(136, 25)
        Me.cboHF.TabIndex = 30
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optNipple1)
        Me.Panel2.Controls.Add(Me.optNipple2)
        Me.Panel2.Controls.Add(Me.optNipple9)
        Me.Panel2.Location = New System.Drawing.Point(6, 439)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(319, 26)
        Me.Panel2.TabIndex = 31
        '
        'optNipple9
        '
        Me.optNipple9.Location = New System.Drawing.Point(191, 2)
        Me.optNipple9.Name = "optNipple9"
        Me.optNipple9.Size = New System.Drawing.Size(124, 22)
        Me.optNipple9.TabIndex = 32
        Me.optNipple9.Text = "9 : ไม่ได้ตรวจ"
        Me.optNipple9.UseVisualStyleBackColor = True
        '
        'optNipple2
        '
        Me.optNipple2.Location = New System.Drawing.Point(86, 2)
        Me.optNipple2.Name = "optNipple2"
        Me.optNipple2.Size = New System.Drawing.Size(103, 22)
        Me.optNipple2.TabIndex = 33
        Me.optNipple2.Text = "2 : ผิดปกติ"
        Me.optNipple2.UseVisualStyleBackColor = True
        '
        'optNipple1
        '
        Me.optNipple1.Location = New System.Drawing.Point(2, 2)
        Me.optNipple1.Name = "optNipple1"
        Me.optNipple1.Size = New System.Drawing.Size(82, 22)
        Me.optNipple1.TabIndex = 34
        Me.optNipple1.Text = "1 : ปกติ"
        Me.optNipple1.UseVisualStyleBackColor = True
        '
        'txtNipple
        '
        Me.txtNipple.Location = New System.Drawing.Point(824, 115)
        Me.txtNipple.Name = "txtNipple"
        Me.txtNipple.Size = New System.Drawing.Size(136, 25)
        Me.txtNipple.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBreast1)
        Me.Panel1.Controls.Add(Me.optBreast2)
        Me.Panel1.Controls.Add(Me.optBreast9)
        Me.Panel1.Location = New System.Drawing.Point(486, 439)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(319, 26)
        Me.Panel1.TabIndex = 36
        '
        'optBreast9
        '
        Me.optBreast9.Location = New System.Drawing.Point(191, 2)
        Me.optBreast9.Name = "optBreast9"
        Me.optBreast9.Size = New System.Drawing.Size(124, 22)
        Me.optBreast9.TabIndex = 37
        Me.optBreast9.Text = "9 : ไม่ได้ตรวจ"
        Me.optBreast9.UseVisualStyleBackColor = True
        '
        'optBreast2
        '
        Me.optBreast2.Location = New System.Drawing.Point(86, 2)
        Me.optBreast2.Name = "optBreast2"
        Me.optBreast2.Size = New System.Drawing.Size(103, 22)
        Me.optBreast2.TabIndex = 38
        Me.optBreast2.Text = "2 : ผิดปกติ"
        Me.optBreast2.UseVisualStyleBackColor = True
        '
        'optBreast1
        '
        Me.optBreast1.Location = New System.Drawing.Point(2, 2)
        Me.optBreast1.Name = "optBreast1"
        Me.optBreast1.Size = New System.Drawing.Size(82, 22)
        Me.optBreast1.TabIndex = 39
        Me.optBreast1.Text = "1 : ปกติ"
        Me.optBreast1.UseVisualStyleBackColor = True
        '
        'txtBreast
        '
        Me.txtBreast.Location = New System.Drawing.Point(584, 115)
        Me.txtBreast.Name = "txtBreast"
        Me.txtBreast.Size = New System.Drawing.Size(136, 25)
        Me.txtBreast.TabIndex = 40
        '
        'txtHF2
        '
        Me.txtHF2.Location = New System.Drawing.Point(898, 22)
        Me.txtHF2.Name = "txtHF2"
        Me.txtHF2.Size = New System.Drawing.Size(56, 25)
        Me.txtHF2.TabIndex = 41
        '
        'Numson
        '
        Me.Numson.Location = New System.Drawing.Point(584, 146)
        Me.Numson.Name = "Numson"
        Me.Numson.Size = New System.Drawing.Size(136, 25)
        Me.Numson.TabIndex = 42
        Me.Numson.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optPregtype1)
        Me.Panel4.Controls.Add(Me.optPregtype2)
        Me.Panel4.Location = New System.Drawing.Point(6, 470)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(193, 26)
        Me.Panel4.TabIndex = 43
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(6, 26)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(96, 17)
        Me.Label42.TabIndex = 44
        Me.Label42.AutoSize = True
        Me.Label42.Text = "วันที่ตรวจ"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(246, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 45
        Me.Label13.AutoSize = True
        Me.Label13.Text = "อายุครรภ์ (สัปดาห์)"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(486, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 46
        Me.Label14.AutoSize = True
        Me.Label14.Text = "ผลการตรวจ"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(726, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 47
        Me.Label12.AutoSize = True
        Me.Label12.Text = "ระดับยอดมดลูก"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(6, 57)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 17)
        Me.Label39.TabIndex = 48
        Me.Label39.AutoSize = True
        Me.Label39.Text = "HF"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(246, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 49
        Me.Label11.AutoSize = True
        Me.Label11.Text = "ท่าทารก"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 50
        Me.Label8.AutoSize = True
        Me.Label8.Text = "ส่วนนำ"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(486, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 51
        Me.Label6.AutoSize = True
        Me.Label6.Text = "เสียงหัวใจทารก"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 52
        Me.Label7.AutoSize = True
        Me.Label7.Text = "อาการบวม"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(486, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 53
        Me.Label5.AutoSize = True
        Me.Label5.Text = "เต้านม"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(726, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 54
        Me.Label4.AutoSize = True
        Me.Label4.Text = "หัวนม"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 150)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 55
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ผู้ตรวจ"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(486, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 56
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ครรภ์ที่"
        '
        'frmANCdetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 507)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmANCdetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลการฝากครรภ์ (ANC)"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
