<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPingpongConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPingpongConfig))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboS8 = New System.Windows.Forms.ComboBox()
        Me.cboS7 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtHbA1C2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHbA1C1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboS6 = New System.Windows.Forms.ComboBox()
        Me.cboS5 = New System.Windows.Forms.ComboBox()
        Me.cmdDiagDel = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtDIAGCODE_DESC = New System.Windows.Forms.TextBox()
        Me.txtDIAGCODE = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFBS2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFBS1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.cboS4 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.cboS2 = New System.Windows.Forms.ComboBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDBP1 = New System.Windows.Forms.TextBox()
        Me.cboS3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSBP1 = New System.Windows.Forms.TextBox()
        Me.cboS1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboS8)
        Me.GroupBox1.Controls.Add(Me.cboS7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtHbA1C2)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtHbA1C1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboS6)
        Me.GroupBox1.Controls.Add(Me.cboS5)
        Me.GroupBox1.Controls.Add(Me.cmdDiagDel)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.txtDIAGCODE_DESC)
        Me.GroupBox1.Controls.Add(Me.txtDIAGCODE)
        Me.GroupBox1.Controls.Add(Me.ListView1)
        Me.GroupBox1.Controls.Add(Me.chk4)
        Me.GroupBox1.Controls.Add(Me.chk3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtFBS2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFBS1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDBP2)
        Me.GroupBox1.Controls.Add(Me.cboS4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtSBP2)
        Me.GroupBox1.Controls.Add(Me.cboS2)
        Me.GroupBox1.Controls.Add(Me.chk2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDBP1)
        Me.GroupBox1.Controls.Add(Me.cboS3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSBP1)
        Me.GroupBox1.Controls.Add(Me.cboS1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chk1)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(24, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(768, 442)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ตั้งค่าเงื่อนไข"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(277, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 17)
        Me.Label9.TabIndex = 812
        Me.Label9.Text = "HbA1C"
        '
        'cboS8
        '
        Me.cboS8.FormattingEnabled = True
        Me.cboS8.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS8.Location = New System.Drawing.Point(470, 136)
        Me.cboS8.Name = "cboS8"
        Me.cboS8.Size = New System.Drawing.Size(54, 25)
        Me.cboS8.TabIndex = 811
        '
        'cboS7
        '
        Me.cboS7.FormattingEnabled = True
        Me.cboS7.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS7.Location = New System.Drawing.Point(327, 137)
        Me.cboS7.Name = "cboS7"
        Me.cboS7.Size = New System.Drawing.Size(54, 25)
        Me.cboS7.TabIndex = 810
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(596, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 17)
        Me.Label10.TabIndex = 809
        Me.Label10.Text = "%"
        '
        'txtHbA1C2
        '
        Me.txtHbA1C2.Location = New System.Drawing.Point(530, 136)
        Me.txtHbA1C2.Name = "txtHbA1C2"
        Me.txtHbA1C2.Size = New System.Drawing.Size(60, 25)
        Me.txtHbA1C2.TabIndex = 808
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(453, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 17)
        Me.Label12.TabIndex = 807
        Me.Label12.Text = "-"
        '
        'txtHbA1C1
        '
        Me.txtHbA1C1.Location = New System.Drawing.Point(387, 136)
        Me.txtHbA1C1.Name = "txtHbA1C1"
        Me.txtHbA1C1.Size = New System.Drawing.Size(60, 25)
        Me.txtHbA1C1.TabIndex = 806
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(297, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 17)
        Me.Label11.TabIndex = 805
        Me.Label11.Text = "FBS"
        '
        'cboS6
        '
        Me.cboS6.FormattingEnabled = True
        Me.cboS6.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS6.Location = New System.Drawing.Point(470, 93)
        Me.cboS6.Name = "cboS6"
        Me.cboS6.Size = New System.Drawing.Size(54, 25)
        Me.cboS6.TabIndex = 804
        '
        'cboS5
        '
        Me.cboS5.FormattingEnabled = True
        Me.cboS5.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS5.Location = New System.Drawing.Point(327, 94)
        Me.cboS5.Name = "cboS5"
        Me.cboS5.Size = New System.Drawing.Size(54, 25)
        Me.cboS5.TabIndex = 803
        '
        'cmdDiagDel
        '
        Me.cmdDiagDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiagDel.Image = My.Resources.Resources.a_minus
        Me.cmdDiagDel.Location = New System.Drawing.Point(711, 212)
        Me.cmdDiagDel.Name = "cmdDiagDel"
        Me.cmdDiagDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDiagDel.TabIndex = 802
        Me.cmdDiagDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(665, 212)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdAdd.TabIndex = 801
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'txtDIAGCODE_DESC
        '
        Me.txtDIAGCODE_DESC.Location = New System.Drawing.Point(239, 218)
        Me.txtDIAGCODE_DESC.Name = "txtDIAGCODE_DESC"
        Me.txtDIAGCODE_DESC.Size = New System.Drawing.Size(418, 25)
        Me.txtDIAGCODE_DESC.TabIndex = 800
        '
        'txtDIAGCODE
        '
        Me.txtDIAGCODE.Location = New System.Drawing.Point(176, 218)
        Me.txtDIAGCODE.Name = "txtDIAGCODE"
        Me.txtDIAGCODE.Size = New System.Drawing.Size(56, 25)
        Me.txtDIAGCODE.TabIndex = 799
        Me.txtDIAGCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(176, 246)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(575, 177)
        Me.ListView1.TabIndex = 798
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(176, 187)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(95, 21)
        Me.chk4.TabIndex = 797
        Me.chk4.Text = "โรคแทรกซ้อน"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(176, 139)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(67, 21)
        Me.chk3.TabIndex = 791
        Me.chk3.Text = "HbA1C"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(596, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 17)
        Me.Label8.TabIndex = 790
        Me.Label8.Text = "mg/dl"
        '
        'txtFBS2
        '
        Me.txtFBS2.Location = New System.Drawing.Point(530, 92)
        Me.txtFBS2.Name = "txtFBS2"
        Me.txtFBS2.Size = New System.Drawing.Size(60, 25)
        Me.txtFBS2.TabIndex = 789
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(453, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 17)
        Me.Label7.TabIndex = 788
        Me.Label7.Text = "-"
        '
        'txtFBS1
        '
        Me.txtFBS1.Location = New System.Drawing.Point(387, 93)
        Me.txtFBS1.Name = "txtFBS1"
        Me.txtFBS1.Size = New System.Drawing.Size(60, 25)
        Me.txtFBS1.TabIndex = 787
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(596, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 17)
        Me.Label5.TabIndex = 786
        Me.Label5.Text = "mmHg "
        '
        'txtDBP2
        '
        Me.txtDBP2.Location = New System.Drawing.Point(530, 52)
        Me.txtDBP2.MaxLength = 3
        Me.txtDBP2.Name = "txtDBP2"
        Me.txtDBP2.Size = New System.Drawing.Size(60, 25)
        Me.txtDBP2.TabIndex = 785
        '
        'cboS4
        '
        Me.cboS4.FormattingEnabled = True
        Me.cboS4.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS4.Location = New System.Drawing.Point(470, 52)
        Me.cboS4.Name = "cboS4"
        Me.cboS4.Size = New System.Drawing.Size(54, 25)
        Me.cboS4.TabIndex = 784
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(596, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 783
        Me.Label6.Text = "mmHg"
        '
        'txtSBP2
        '
        Me.txtSBP2.Location = New System.Drawing.Point(530, 24)
        Me.txtSBP2.MaxLength = 3
        Me.txtSBP2.Name = "txtSBP2"
        Me.txtSBP2.Size = New System.Drawing.Size(60, 25)
        Me.txtSBP2.TabIndex = 782
        '
        'cboS2
        '
        Me.cboS2.FormattingEnabled = True
        Me.cboS2.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS2.Location = New System.Drawing.Point(470, 24)
        Me.cboS2.Name = "cboS2"
        Me.cboS2.Size = New System.Drawing.Size(54, 25)
        Me.cboS2.TabIndex = 781
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(176, 94)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(47, 21)
        Me.chk2.TabIndex = 780
        Me.chk2.Text = "FBS"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(453, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 17)
        Me.Label3.TabIndex = 779
        Me.Label3.Text = "-"
        '
        'txtDBP1
        '
        Me.txtDBP1.Location = New System.Drawing.Point(387, 52)
        Me.txtDBP1.MaxLength = 3
        Me.txtDBP1.Name = "txtDBP1"
        Me.txtDBP1.Size = New System.Drawing.Size(60, 25)
        Me.txtDBP1.TabIndex = 778
        '
        'cboS3
        '
        Me.cboS3.FormattingEnabled = True
        Me.cboS3.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS3.Location = New System.Drawing.Point(327, 52)
        Me.cboS3.Name = "cboS3"
        Me.cboS3.Size = New System.Drawing.Size(54, 25)
        Me.cboS3.TabIndex = 777
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(268, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 776
        Me.Label4.Text = "Diastolic"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(453, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 17)
        Me.Label2.TabIndex = 775
        Me.Label2.Text = "-"
        '
        'txtSBP1
        '
        Me.txtSBP1.Location = New System.Drawing.Point(387, 24)
        Me.txtSBP1.MaxLength = 3
        Me.txtSBP1.Name = "txtSBP1"
        Me.txtSBP1.Size = New System.Drawing.Size(60, 25)
        Me.txtSBP1.TabIndex = 774
        '
        'cboS1
        '
        Me.cboS1.FormattingEnabled = True
        Me.cboS1.Items.AddRange(New Object() {">", "<", ">=", "<=", "="})
        Me.cboS1.Location = New System.Drawing.Point(327, 24)
        Me.cboS1.Name = "cboS1"
        Me.cboS1.Size = New System.Drawing.Size(54, 25)
        Me.cboS1.TabIndex = 773
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(274, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 17)
        Me.Label1.TabIndex = 772
        Me.Label1.Text = "Systolic"
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(176, 28)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(92, 21)
        Me.chk1.TabIndex = 771
        Me.chk1.Text = "ความดันเลือด"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(37, 215)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(94, 21)
        Me.RadioButton7.TabIndex = 770
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "โรคแทรกซ้อน"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(37, 185)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(102, 21)
        Me.RadioButton6.TabIndex = 769
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "กลุ่มป่วยระดับ 3"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.ba7
        Me.PictureBox5.Location = New System.Drawing.Point(6, 211)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox5.TabIndex = 768
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.ba6
        Me.PictureBox6.Location = New System.Drawing.Point(6, 180)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox6.TabIndex = 767
        Me.PictureBox6.TabStop = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(37, 153)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(102, 21)
        Me.RadioButton5.TabIndex = 766
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "กลุ่มป่วยระดับ 2"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.ba5
        Me.PictureBox7.Location = New System.Drawing.Point(6, 149)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox7.TabIndex = 765
        Me.PictureBox7.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(37, 120)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(102, 21)
        Me.RadioButton4.TabIndex = 764
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "กลุ่มป่วยระดับ 1"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(37, 87)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(102, 21)
        Me.RadioButton3.TabIndex = 763
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "กลุ่มป่วยระดับ 0"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.ba4
        Me.PictureBox3.Location = New System.Drawing.Point(6, 116)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox3.TabIndex = 762
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.ba3
        Me.PictureBox4.Location = New System.Drawing.Point(6, 85)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox4.TabIndex = 761
        Me.PictureBox4.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(37, 58)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(69, 21)
        Me.RadioButton2.TabIndex = 760
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "กลุ่มเสี่ยง"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(37, 28)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 21)
        Me.RadioButton1.TabIndex = 759
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ปกติ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.bal2
        Me.PictureBox2.Location = New System.Drawing.Point(6, 54)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox2.TabIndex = 758
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ball1
        Me.PictureBox1.Location = New System.Drawing.Point(6, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.TabIndex = 757
        Me.PictureBox1.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(691, 474)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(84, 33)
        Me.cmdSave.TabIndex = 772
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmPingpongConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 518)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPingpongConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "กำหนดค่าการวิเคราะห์รายงานปิงปอง"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFBS2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFBS1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDBP2 As System.Windows.Forms.TextBox
    Friend WithEvents cboS4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSBP2 As System.Windows.Forms.TextBox
    Friend WithEvents cboS2 As System.Windows.Forms.ComboBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDBP1 As System.Windows.Forms.TextBox
    Friend WithEvents cboS3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSBP1 As System.Windows.Forms.TextBox
    Friend WithEvents cboS1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtDIAGCODE_DESC As System.Windows.Forms.TextBox
    Friend WithEvents txtDIAGCODE As System.Windows.Forms.TextBox
    Friend WithEvents cmdDiagDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboS8 As System.Windows.Forms.ComboBox
    Friend WithEvents cboS7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtHbA1C2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtHbA1C1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboS6 As System.Windows.Forms.ComboBox
    Friend WithEvents cboS5 As System.Windows.Forms.ComboBox
End Class
