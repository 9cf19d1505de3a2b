<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportPerson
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportPerson))
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optMonth = New System.Windows.Forms.RadioButton()
        Me.optYear = New System.Windows.Forms.RadioButton()
        Me.chkAge = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtAge2 = New System.Windows.Forms.NumericUpDown()
        Me.txtAge1 = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSexFemale = New System.Windows.Forms.RadioButton()
        Me.optSexMale = New System.Windows.Forms.RadioButton()
        Me.optSexAll = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkMstatus9 = New System.Windows.Forms.CheckBox()
        Me.chkMstatus6 = New System.Windows.Forms.CheckBox()
        Me.chkMstatus5 = New System.Windows.Forms.CheckBox()
        Me.chkMstatus4 = New System.Windows.Forms.CheckBox()
        Me.chkMstatus2 = New System.Windows.Forms.CheckBox()
        Me.chkMstatus3 = New System.Windows.Forms.CheckBox()
        Me.chkMstatusAll = New System.Windows.Forms.CheckBox()
        Me.chkMstatus1 = New System.Windows.Forms.CheckBox()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkDischarge9 = New System.Windows.Forms.CheckBox()
        Me.chkDischarge2 = New System.Windows.Forms.CheckBox()
        Me.chkDischarge3 = New System.Windows.Forms.CheckBox()
        Me.chkDischarge1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkTypeArea3 = New System.Windows.Forms.CheckBox()
        Me.chkTypeArea5 = New System.Windows.Forms.CheckBox()
        Me.chkTypeArea1 = New System.Windows.Forms.CheckBox()
        Me.chkTypeArea2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkFSTATUS = New System.Windows.Forms.CheckBox()
        Me.chkVHID = New System.Windows.Forms.CheckBox()
        Me.cboVHID = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtAge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAge1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView2
        '
        Me.ListView2.AllowDrop = True
        Me.ListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 200)
        Me.ListView2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(967, 411)
        Me.ListView2.TabIndex = 483
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optMonth)
        Me.GroupBox1.Controls.Add(Me.optYear)
        Me.GroupBox1.Controls.Add(Me.chkAge)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.txtAge2)
        Me.GroupBox1.Controls.Add(Me.txtAge1)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(189, 178)
        Me.GroupBox1.TabIndex = 484
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ช่วงอายุ"
        '
        'optMonth
        '
        Me.optMonth.AutoSize = True
        Me.optMonth.Location = New System.Drawing.Point(97, 41)
        Me.optMonth.Name = "optMonth"
        Me.optMonth.Size = New System.Drawing.Size(51, 21)
        Me.optMonth.TabIndex = 3
        Me.optMonth.Text = "เดือน"
        Me.optMonth.UseVisualStyleBackColor = True
        '
        'optYear
        '
        Me.optYear.AutoSize = True
        Me.optYear.Checked = True
        Me.optYear.Location = New System.Drawing.Point(58, 41)
        Me.optYear.Name = "optYear"
        Me.optYear.Size = New System.Drawing.Size(33, 21)
        Me.optYear.TabIndex = 3
        Me.optYear.TabStop = True
        Me.optYear.Text = "ปี"
        Me.optYear.UseVisualStyleBackColor = True
        '
        'chkAge
        '
        Me.chkAge.AutoSize = True
        Me.chkAge.Location = New System.Drawing.Point(58, 17)
        Me.chkAge.Name = "chkAge"
        Me.chkAge.Size = New System.Drawing.Size(62, 21)
        Me.chkAge.TabIndex = 818
        Me.chkAge.Text = "ทั้งหมด"
        Me.chkAge.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 17)
        Me.Label2.TabIndex = 816
        Me.Label2.Text = "คำนวณอายุถึงวันที่"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(123, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 17)
        Me.Label1.TabIndex = 717
        Me.Label1.Text = "ปี"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(9, 143)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker2.TabIndex = 817
        '
        'txtAge2
        '
        Me.txtAge2.Location = New System.Drawing.Point(61, 93)
        Me.txtAge2.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtAge2.Name = "txtAge2"
        Me.txtAge2.Size = New System.Drawing.Size(56, 25)
        Me.txtAge2.TabIndex = 716
        Me.txtAge2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtAge1
        '
        Me.txtAge1.Location = New System.Drawing.Point(61, 65)
        Me.txtAge1.Name = "txtAge1"
        Me.txtAge1.Size = New System.Drawing.Size(56, 25)
        Me.txtAge1.TabIndex = 715
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(21, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 17)
        Me.Label23.TabIndex = 711
        Me.Label23.Text = "ตั้งแต่"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(297, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(25, 17)
        Me.Label20.TabIndex = 714
        Me.Label20.Text = "cm"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(35, 95)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(20, 17)
        Me.Label22.TabIndex = 712
        Me.Label22.Text = "ถึง"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(123, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 17)
        Me.Label21.TabIndex = 713
        Me.Label21.Text = "ปี"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSexFemale)
        Me.GroupBox2.Controls.Add(Me.optSexMale)
        Me.GroupBox2.Controls.Add(Me.optSexAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(207, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(189, 72)
        Me.GroupBox2.TabIndex = 818
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "เพศ"
        '
        'optSexFemale
        '
        Me.optSexFemale.AutoSize = True
        Me.optSexFemale.Location = New System.Drawing.Point(68, 45)
        Me.optSexFemale.Name = "optSexFemale"
        Me.optSexFemale.Size = New System.Drawing.Size(50, 21)
        Me.optSexFemale.TabIndex = 2
        Me.optSexFemale.Text = "หญิง"
        Me.optSexFemale.UseVisualStyleBackColor = True
        '
        'optSexMale
        '
        Me.optSexMale.AutoSize = True
        Me.optSexMale.Location = New System.Drawing.Point(13, 45)
        Me.optSexMale.Name = "optSexMale"
        Me.optSexMale.Size = New System.Drawing.Size(47, 21)
        Me.optSexMale.TabIndex = 1
        Me.optSexMale.Text = "ชาย"
        Me.optSexMale.UseVisualStyleBackColor = True
        '
        'optSexAll
        '
        Me.optSexAll.AutoSize = True
        Me.optSexAll.Checked = True
        Me.optSexAll.Location = New System.Drawing.Point(13, 21)
        Me.optSexAll.Name = "optSexAll"
        Me.optSexAll.Size = New System.Drawing.Size(61, 21)
        Me.optSexAll.TabIndex = 0
        Me.optSexAll.TabStop = True
        Me.optSexAll.Text = "ทั้งหมด"
        Me.optSexAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkMstatus9)
        Me.GroupBox3.Controls.Add(Me.chkMstatus6)
        Me.GroupBox3.Controls.Add(Me.chkMstatus5)
        Me.GroupBox3.Controls.Add(Me.chkMstatus4)
        Me.GroupBox3.Controls.Add(Me.chkMstatus2)
        Me.GroupBox3.Controls.Add(Me.chkMstatus3)
        Me.GroupBox3.Controls.Add(Me.chkMstatusAll)
        Me.GroupBox3.Controls.Add(Me.chkMstatus1)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(207, 91)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(189, 99)
        Me.GroupBox3.TabIndex = 819
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "สถานภาพสมรศ"
        '
        'chkMstatus9
        '
        Me.chkMstatus9.AutoSize = True
        Me.chkMstatus9.Checked = True
        Me.chkMstatus9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus9.Location = New System.Drawing.Point(78, 69)
        Me.chkMstatus9.Name = "chkMstatus9"
        Me.chkMstatus9.Size = New System.Drawing.Size(66, 21)
        Me.chkMstatus9.TabIndex = 825
        Me.chkMstatus9.Text = "ไม่ทราบ"
        Me.chkMstatus9.UseVisualStyleBackColor = True
        '
        'chkMstatus6
        '
        Me.chkMstatus6.AutoSize = True
        Me.chkMstatus6.Checked = True
        Me.chkMstatus6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus6.Location = New System.Drawing.Point(9, 69)
        Me.chkMstatus6.Name = "chkMstatus6"
        Me.chkMstatus6.Size = New System.Drawing.Size(57, 21)
        Me.chkMstatus6.TabIndex = 824
        Me.chkMstatus6.Text = "สมณะ"
        Me.chkMstatus6.UseVisualStyleBackColor = True
        '
        'chkMstatus5
        '
        Me.chkMstatus5.AutoSize = True
        Me.chkMstatus5.Checked = True
        Me.chkMstatus5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus5.Location = New System.Drawing.Point(137, 45)
        Me.chkMstatus5.Name = "chkMstatus5"
        Me.chkMstatus5.Size = New System.Drawing.Size(47, 21)
        Me.chkMstatus5.TabIndex = 823
        Me.chkMstatus5.Text = "แยก"
        Me.chkMstatus5.UseVisualStyleBackColor = True
        '
        'chkMstatus4
        '
        Me.chkMstatus4.AutoSize = True
        Me.chkMstatus4.Checked = True
        Me.chkMstatus4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus4.Location = New System.Drawing.Point(78, 45)
        Me.chkMstatus4.Name = "chkMstatus4"
        Me.chkMstatus4.Size = New System.Drawing.Size(48, 21)
        Me.chkMstatus4.TabIndex = 822
        Me.chkMstatus4.Text = "หย่า"
        Me.chkMstatus4.UseVisualStyleBackColor = True
        '
        'chkMstatus2
        '
        Me.chkMstatus2.AutoSize = True
        Me.chkMstatus2.Checked = True
        Me.chkMstatus2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus2.Location = New System.Drawing.Point(137, 21)
        Me.chkMstatus2.Name = "chkMstatus2"
        Me.chkMstatus2.Size = New System.Drawing.Size(34, 21)
        Me.chkMstatus2.TabIndex = 821
        Me.chkMstatus2.Text = "คู่"
        Me.chkMstatus2.UseVisualStyleBackColor = True
        '
        'chkMstatus3
        '
        Me.chkMstatus3.AutoSize = True
        Me.chkMstatus3.Checked = True
        Me.chkMstatus3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus3.Location = New System.Drawing.Point(9, 45)
        Me.chkMstatus3.Name = "chkMstatus3"
        Me.chkMstatus3.Size = New System.Drawing.Size(47, 21)
        Me.chkMstatus3.TabIndex = 820
        Me.chkMstatus3.Text = "ม้าย"
        Me.chkMstatus3.UseVisualStyleBackColor = True
        '
        'chkMstatusAll
        '
        Me.chkMstatusAll.AutoSize = True
        Me.chkMstatusAll.Checked = True
        Me.chkMstatusAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatusAll.Location = New System.Drawing.Point(9, 21)
        Me.chkMstatusAll.Name = "chkMstatusAll"
        Me.chkMstatusAll.Size = New System.Drawing.Size(62, 21)
        Me.chkMstatusAll.TabIndex = 819
        Me.chkMstatusAll.Text = "ทั้งหมด"
        Me.chkMstatusAll.UseVisualStyleBackColor = True
        '
        'chkMstatus1
        '
        Me.chkMstatus1.AutoSize = True
        Me.chkMstatus1.Checked = True
        Me.chkMstatus1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMstatus1.Location = New System.Drawing.Point(78, 21)
        Me.chkMstatus1.Name = "chkMstatus1"
        Me.chkMstatus1.Size = New System.Drawing.Size(46, 21)
        Me.chkMstatus1.TabIndex = 819
        Me.chkMstatus1.Text = "โสด"
        Me.chkMstatus1.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(844, 57)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(135, 37)
        Me.cmdPrintReport1.TabIndex = 912
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_play3
        Me.cmdAdd.Location = New System.Drawing.Point(844, 15)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(135, 37)
        Me.cmdAdd.TabIndex = 911
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(6, 53)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(193, 25)
        Me.cboVillage.TabIndex = 910
        '
        'chkVill
        '
        Me.chkVill.AutoSize = True
        Me.chkVill.Location = New System.Drawing.Point(6, 29)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 909
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 615)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 17)
        Me.Label17.TabIndex = 1004
        Me.Label17.Text = "จำนวน"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkDischarge9)
        Me.GroupBox4.Controls.Add(Me.chkDischarge2)
        Me.GroupBox4.Controls.Add(Me.chkDischarge3)
        Me.GroupBox4.Controls.Add(Me.chkDischarge1)
        Me.GroupBox4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(412, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(189, 73)
        Me.GroupBox4.TabIndex = 826
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "สถานะ"
        '
        'chkDischarge9
        '
        Me.chkDischarge9.AutoSize = True
        Me.chkDischarge9.Checked = True
        Me.chkDischarge9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDischarge9.Location = New System.Drawing.Point(78, 45)
        Me.chkDischarge9.Name = "chkDischarge9"
        Me.chkDischarge9.Size = New System.Drawing.Size(81, 21)
        Me.chkDischarge9.TabIndex = 828
        Me.chkDischarge9.Text = "ไม่จำหน่าย"
        Me.chkDischarge9.UseVisualStyleBackColor = True
        '
        'chkDischarge2
        '
        Me.chkDischarge2.AutoSize = True
        Me.chkDischarge2.Location = New System.Drawing.Point(78, 21)
        Me.chkDischarge2.Name = "chkDischarge2"
        Me.chkDischarge2.Size = New System.Drawing.Size(47, 21)
        Me.chkDischarge2.TabIndex = 827
        Me.chkDischarge2.Text = "ย้าย"
        Me.chkDischarge2.UseVisualStyleBackColor = True
        '
        'chkDischarge3
        '
        Me.chkDischarge3.AutoSize = True
        Me.chkDischarge3.Location = New System.Drawing.Point(9, 45)
        Me.chkDischarge3.Name = "chkDischarge3"
        Me.chkDischarge3.Size = New System.Drawing.Size(65, 21)
        Me.chkDischarge3.TabIndex = 826
        Me.chkDischarge3.Text = "สาบสุญ"
        Me.chkDischarge3.UseVisualStyleBackColor = True
        '
        'chkDischarge1
        '
        Me.chkDischarge1.AutoSize = True
        Me.chkDischarge1.Location = New System.Drawing.Point(9, 21)
        Me.chkDischarge1.Name = "chkDischarge1"
        Me.chkDischarge1.Size = New System.Drawing.Size(47, 21)
        Me.chkDischarge1.TabIndex = 825
        Me.chkDischarge1.Text = "ตาย"
        Me.chkDischarge1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkTypeArea3)
        Me.GroupBox5.Controls.Add(Me.chkTypeArea5)
        Me.GroupBox5.Controls.Add(Me.chkTypeArea1)
        Me.GroupBox5.Controls.Add(Me.chkTypeArea2)
        Me.GroupBox5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(412, 91)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(189, 99)
        Me.GroupBox5.TabIndex = 829
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "สถานะบุคคล (Typearea)"
        '
        'chkTypeArea3
        '
        Me.chkTypeArea3.AutoSize = True
        Me.chkTypeArea3.Checked = True
        Me.chkTypeArea3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypeArea3.Location = New System.Drawing.Point(9, 45)
        Me.chkTypeArea3.Name = "chkTypeArea3"
        Me.chkTypeArea3.Size = New System.Drawing.Size(34, 21)
        Me.chkTypeArea3.TabIndex = 827
        Me.chkTypeArea3.Text = "3"
        Me.chkTypeArea3.UseVisualStyleBackColor = True
        '
        'chkTypeArea5
        '
        Me.chkTypeArea5.AutoSize = True
        Me.chkTypeArea5.Checked = True
        Me.chkTypeArea5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypeArea5.Location = New System.Drawing.Point(78, 45)
        Me.chkTypeArea5.Name = "chkTypeArea5"
        Me.chkTypeArea5.Size = New System.Drawing.Size(34, 21)
        Me.chkTypeArea5.TabIndex = 826
        Me.chkTypeArea5.Text = "5"
        Me.chkTypeArea5.UseVisualStyleBackColor = True
        '
        'chkTypeArea1
        '
        Me.chkTypeArea1.AutoSize = True
        Me.chkTypeArea1.Checked = True
        Me.chkTypeArea1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypeArea1.Location = New System.Drawing.Point(9, 21)
        Me.chkTypeArea1.Name = "chkTypeArea1"
        Me.chkTypeArea1.Size = New System.Drawing.Size(34, 21)
        Me.chkTypeArea1.TabIndex = 824
        Me.chkTypeArea1.Text = "1"
        Me.chkTypeArea1.UseVisualStyleBackColor = True
        '
        'chkTypeArea2
        '
        Me.chkTypeArea2.AutoSize = True
        Me.chkTypeArea2.Location = New System.Drawing.Point(78, 21)
        Me.chkTypeArea2.Name = "chkTypeArea2"
        Me.chkTypeArea2.Size = New System.Drawing.Size(34, 21)
        Me.chkTypeArea2.TabIndex = 825
        Me.chkTypeArea2.Text = "2"
        Me.chkTypeArea2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkFSTATUS)
        Me.GroupBox6.Controls.Add(Me.chkVHID)
        Me.GroupBox6.Controls.Add(Me.cboVHID)
        Me.GroupBox6.Controls.Add(Me.chkVill)
        Me.GroupBox6.Controls.Add(Me.cboVillage)
        Me.GroupBox6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(607, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(222, 178)
        Me.GroupBox6.TabIndex = 830
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "หมู่ที่/อสม./เจ้าบาน"
        '
        'chkFSTATUS
        '
        Me.chkFSTATUS.AutoSize = True
        Me.chkFSTATUS.Location = New System.Drawing.Point(6, 148)
        Me.chkFSTATUS.Name = "chkFSTATUS"
        Me.chkFSTATUS.Size = New System.Drawing.Size(94, 21)
        Me.chkFSTATUS.TabIndex = 828
        Me.chkFSTATUS.Text = "เฉพาะเจ้าบ้าน"
        Me.chkFSTATUS.UseVisualStyleBackColor = True
        '
        'chkVHID
        '
        Me.chkVHID.AutoSize = True
        Me.chkVHID.Location = New System.Drawing.Point(6, 92)
        Me.chkVHID.Name = "chkVHID"
        Me.chkVHID.Size = New System.Drawing.Size(79, 21)
        Me.chkVHID.TabIndex = 911
        Me.chkVHID.Text = "เลือก อสม."
        Me.chkVHID.UseVisualStyleBackColor = True
        '
        'cboVHID
        '
        Me.cboVHID.FormattingEnabled = True
        Me.cboVHID.Location = New System.Drawing.Point(6, 116)
        Me.cboVHID.Name = "cboVHID"
        Me.cboVHID.Size = New System.Drawing.Size(193, 25)
        Me.cboVHID.TabIndex = 912
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(844, 136)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 25)
        Me.TextBox1.TabIndex = 1005
        Me.TextBox1.Visible = False
        '
        'frmReportPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 647)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReportPerson"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานเกี่ยวกับประชากรในเขตรับผิดชอบ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtAge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAge1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAge2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAge1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkAge As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSexFemale As System.Windows.Forms.RadioButton
    Friend WithEvents optSexMale As System.Windows.Forms.RadioButton
    Friend WithEvents optSexAll As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMstatus9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatusAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkMstatus1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDischarge9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDischarge2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDischarge3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDischarge1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTypeArea3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeArea5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeArea1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeArea2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVHID As System.Windows.Forms.CheckBox
    Friend WithEvents cboVHID As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents optMonth As System.Windows.Forms.RadioButton
    Friend WithEvents optYear As System.Windows.Forms.RadioButton
    Friend WithEvents chkFSTATUS As System.Windows.Forms.CheckBox
End Class
