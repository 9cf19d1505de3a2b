<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepressForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDepressForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.optQ7 = New System.Windows.Forms.RadioButton()
        Me.optQ6 = New System.Windows.Forms.RadioButton()
        Me.optQ5 = New System.Windows.Forms.RadioButton()
        Me.optQ4 = New System.Windows.Forms.RadioButton()
        Me.optQ3 = New System.Windows.Forms.RadioButton()
        Me.optQ2 = New System.Windows.Forms.RadioButton()
        Me.optQ1 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Q994 = New System.Windows.Forms.RadioButton()
        Me.Q993 = New System.Windows.Forms.RadioButton()
        Me.Q992 = New System.Windows.Forms.RadioButton()
        Me.Q991 = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Q984 = New System.Windows.Forms.RadioButton()
        Me.Q983 = New System.Windows.Forms.RadioButton()
        Me.Q982 = New System.Windows.Forms.RadioButton()
        Me.Q981 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Q974 = New System.Windows.Forms.RadioButton()
        Me.Q973 = New System.Windows.Forms.RadioButton()
        Me.Q972 = New System.Windows.Forms.RadioButton()
        Me.Q971 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Q964 = New System.Windows.Forms.RadioButton()
        Me.Q963 = New System.Windows.Forms.RadioButton()
        Me.Q962 = New System.Windows.Forms.RadioButton()
        Me.Q961 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Q934 = New System.Windows.Forms.RadioButton()
        Me.Q933 = New System.Windows.Forms.RadioButton()
        Me.Q932 = New System.Windows.Forms.RadioButton()
        Me.Q931 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Q954 = New System.Windows.Forms.RadioButton()
        Me.Q953 = New System.Windows.Forms.RadioButton()
        Me.Q952 = New System.Windows.Forms.RadioButton()
        Me.Q951 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Q924 = New System.Windows.Forms.RadioButton()
        Me.Q923 = New System.Windows.Forms.RadioButton()
        Me.Q922 = New System.Windows.Forms.RadioButton()
        Me.Q921 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Q944 = New System.Windows.Forms.RadioButton()
        Me.Q943 = New System.Windows.Forms.RadioButton()
        Me.Q942 = New System.Windows.Forms.RadioButton()
        Me.Q941 = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Q914 = New System.Windows.Forms.RadioButton()
        Me.Q913 = New System.Windows.Forms.RadioButton()
        Me.Q912 = New System.Windows.Forms.RadioButton()
        Me.Q911 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.optQ7)
        Me.GroupBox1.Controls.Add(Me.optQ6)
        Me.GroupBox1.Controls.Add(Me.optQ5)
        Me.GroupBox1.Controls.Add(Me.optQ4)
        Me.GroupBox1.Controls.Add(Me.optQ3)
        Me.GroupBox1.Controls.Add(Me.optQ2)
        Me.GroupBox1.Controls.Add(Me.optQ1)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(221, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(747, 206)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "2 Q (กรณีตรวจโรคซึมเศร้า)"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(25, 73)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(85, 19)
        Me.CheckBox1.TabIndex = 887
        Me.CheckBox1.Text = "เป็นผู้สูงอายุ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'optQ7
        '
        Me.optQ7.AutoSize = True
        Me.optQ7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ7.Location = New System.Drawing.Point(560, 47)
        Me.optQ7.Name = "optQ7"
        Me.optQ7.Size = New System.Drawing.Size(111, 21)
        Me.optQ7.TabIndex = 11
        Me.optQ7.Text = "ผู้ที่ที่มีการสูญเสีย"
        Me.optQ7.UseVisualStyleBackColor = True
        '
        'optQ6
        '
        Me.optQ6.AutoSize = True
        Me.optQ6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ6.Location = New System.Drawing.Point(208, 47)
        Me.optQ6.Name = "optQ6"
        Me.optQ6.Size = New System.Drawing.Size(282, 21)
        Me.optQ6.TabIndex = 10
        Me.optQ6.Text = "ผู้ที่มีอาการทางกายเรื้อรังหลายอาการที่หาสาเหตุไม่ได้"
        Me.optQ6.UseVisualStyleBackColor = True
        '
        'optQ5
        '
        Me.optQ5.AutoSize = True
        Me.optQ5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ5.Location = New System.Drawing.Point(25, 47)
        Me.optQ5.Name = "optQ5"
        Me.optQ5.Size = New System.Drawing.Size(151, 21)
        Me.optQ5.TabIndex = 9
        Me.optQ5.Text = "ผู้ที่มีอาการซึมเศร้าชัดเจน"
        Me.optQ5.UseVisualStyleBackColor = True
        '
        'optQ4
        '
        Me.optQ4.AutoSize = True
        Me.optQ4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ4.Location = New System.Drawing.Point(560, 21)
        Me.optQ4.Name = "optQ4"
        Me.optQ4.Size = New System.Drawing.Size(149, 21)
        Me.optQ4.TabIndex = 8
        Me.optQ4.Text = "ผู้มีปัญหาสุรา/สารเสพติด"
        Me.optQ4.UseVisualStyleBackColor = True
        '
        'optQ3
        '
        Me.optQ3.AutoSize = True
        Me.optQ3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ3.Location = New System.Drawing.Point(365, 21)
        Me.optQ3.Name = "optQ3"
        Me.optQ3.Size = New System.Drawing.Size(142, 21)
        Me.optQ3.TabIndex = 7
        Me.optQ3.Text = "หญิงตั้งครรภ์/หลังคลอด"
        Me.optQ3.UseVisualStyleBackColor = True
        '
        'optQ2
        '
        Me.optQ2.AutoSize = True
        Me.optQ2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ2.Location = New System.Drawing.Point(208, 21)
        Me.optQ2.Name = "optQ2"
        Me.optQ2.Size = New System.Drawing.Size(94, 21)
        Me.optQ2.TabIndex = 6
        Me.optQ2.Text = "ผู้ที่มีโรคเรื้อรัง"
        Me.optQ2.UseVisualStyleBackColor = True
        '
        'optQ1
        '
        Me.optQ1.AutoSize = True
        Me.optQ1.Checked = True
        Me.optQ1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optQ1.Location = New System.Drawing.Point(25, 21)
        Me.optQ1.Name = "optQ1"
        Me.optQ1.Size = New System.Drawing.Size(65, 21)
        Me.optQ1.TabIndex = 5
        Me.optQ1.TabStop = True
        Me.optQ1.Text = "คนทั่วไป"
        Me.optQ1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.RadioButton3)
        Me.Panel2.Controls.Add(Me.RadioButton4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(14, 138)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(727, 37)
        Me.Panel2.TabIndex = 2
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(645, 6)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(58, 25)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "ไม่มี"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(574, 6)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(39, 25)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "มี"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(514, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Q2. ในช่วง 2 สัปดาห์ทีผ่านมา คุณรู้สึกเบื่อ/ทำอะไรไม่เพลิดเพลินใจ บ้างหรือไม่ ?"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(14, 104)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(727, 36)
        Me.Panel1.TabIndex = 0
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(645, 10)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(58, 25)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ไม่มี"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(574, 10)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(39, 25)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "มี"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(501, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Q1. ในช่วง 2 สัปดาห์ทีผ่านมา คุณรู้สึกหดหู่/เศร้า/ท้อแท้/สิ้นหวัง บ้างหรือไม่ ?"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel11)
        Me.GroupBox2.Controls.Add(Me.Panel10)
        Me.GroupBox2.Controls.Add(Me.Panel9)
        Me.GroupBox2.Controls.Add(Me.Panel6)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Controls.Add(Me.Panel7)
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Controls.Add(Me.Panel8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(221, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(747, 420)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "9 Q (กรณี Q1 หรือ Q2 มี)"
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.Q994)
        Me.Panel11.Controls.Add(Me.Q993)
        Me.Panel11.Controls.Add(Me.Q992)
        Me.Panel11.Controls.Add(Me.Q991)
        Me.Panel11.Controls.Add(Me.Label15)
        Me.Panel11.Location = New System.Drawing.Point(14, 375)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(727, 37)
        Me.Panel11.TabIndex = 11
        '
        'Q994
        '
        Me.Q994.AutoSize = True
        Me.Q994.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q994.Location = New System.Drawing.Point(688, 11)
        Me.Q994.Name = "Q994"
        Me.Q994.Size = New System.Drawing.Size(14, 13)
        Me.Q994.TabIndex = 6
        Me.Q994.UseVisualStyleBackColor = True
        '
        'Q993
        '
        Me.Q993.AutoSize = True
        Me.Q993.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q993.Location = New System.Drawing.Point(598, 11)
        Me.Q993.Name = "Q993"
        Me.Q993.Size = New System.Drawing.Size(14, 13)
        Me.Q993.TabIndex = 5
        Me.Q993.UseVisualStyleBackColor = True
        '
        'Q992
        '
        Me.Q992.AutoSize = True
        Me.Q992.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q992.Location = New System.Drawing.Point(501, 11)
        Me.Q992.Name = "Q992"
        Me.Q992.Size = New System.Drawing.Size(14, 13)
        Me.Q992.TabIndex = 4
        Me.Q992.UseVisualStyleBackColor = True
        '
        'Q991
        '
        Me.Q991.AutoSize = True
        Me.Q991.Checked = True
        Me.Q991.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q991.Location = New System.Drawing.Point(410, 11)
        Me.Q991.Name = "Q991"
        Me.Q991.Size = New System.Drawing.Size(14, 13)
        Me.Q991.TabIndex = 3
        Me.Q991.TabStop = True
        Me.Q991.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(3, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(294, 20)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "9. คิดทำร้ายตัวเอง หรือคิดว่าถ้าตายไปคงจะดี"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Q984)
        Me.Panel10.Controls.Add(Me.Q983)
        Me.Panel10.Controls.Add(Me.Q982)
        Me.Panel10.Controls.Add(Me.Q981)
        Me.Panel10.Controls.Add(Me.Label14)
        Me.Panel10.Location = New System.Drawing.Point(14, 321)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(727, 55)
        Me.Panel10.TabIndex = 13
        '
        'Q984
        '
        Me.Q984.AutoSize = True
        Me.Q984.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q984.Location = New System.Drawing.Point(688, 11)
        Me.Q984.Name = "Q984"
        Me.Q984.Size = New System.Drawing.Size(14, 13)
        Me.Q984.TabIndex = 6
        Me.Q984.UseVisualStyleBackColor = True
        '
        'Q983
        '
        Me.Q983.AutoSize = True
        Me.Q983.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q983.Location = New System.Drawing.Point(598, 11)
        Me.Q983.Name = "Q983"
        Me.Q983.Size = New System.Drawing.Size(14, 13)
        Me.Q983.TabIndex = 5
        Me.Q983.UseVisualStyleBackColor = True
        '
        'Q982
        '
        Me.Q982.AutoSize = True
        Me.Q982.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q982.Location = New System.Drawing.Point(501, 11)
        Me.Q982.Name = "Q982"
        Me.Q982.Size = New System.Drawing.Size(14, 13)
        Me.Q982.TabIndex = 4
        Me.Q982.UseVisualStyleBackColor = True
        '
        'Q981
        '
        Me.Q981.AutoSize = True
        Me.Q981.Checked = True
        Me.Q981.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q981.Location = New System.Drawing.Point(410, 11)
        Me.Q981.Name = "Q981"
        Me.Q981.Size = New System.Drawing.Size(14, 13)
        Me.Q981.TabIndex = 3
        Me.Q981.TabStop = True
        Me.Q981.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(3, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(335, 40)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "8. พูดช้า ทำอะไรช้าลงจนคนอื่นสังเกตุเห็นได้หรือ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    กระสับกระส่ายไม่สามารถอยู่นิ่งได้เหมือนที่เคย" & _
    "เป็น"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Q974)
        Me.Panel9.Controls.Add(Me.Q973)
        Me.Panel9.Controls.Add(Me.Q972)
        Me.Panel9.Controls.Add(Me.Q971)
        Me.Panel9.Controls.Add(Me.Label13)
        Me.Panel9.Location = New System.Drawing.Point(14, 267)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(727, 55)
        Me.Panel9.TabIndex = 12
        '
        'Q974
        '
        Me.Q974.AutoSize = True
        Me.Q974.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q974.Location = New System.Drawing.Point(688, 11)
        Me.Q974.Name = "Q974"
        Me.Q974.Size = New System.Drawing.Size(14, 13)
        Me.Q974.TabIndex = 6
        Me.Q974.UseVisualStyleBackColor = True
        '
        'Q973
        '
        Me.Q973.AutoSize = True
        Me.Q973.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q973.Location = New System.Drawing.Point(598, 11)
        Me.Q973.Name = "Q973"
        Me.Q973.Size = New System.Drawing.Size(14, 13)
        Me.Q973.TabIndex = 5
        Me.Q973.UseVisualStyleBackColor = True
        '
        'Q972
        '
        Me.Q972.AutoSize = True
        Me.Q972.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q972.Location = New System.Drawing.Point(501, 11)
        Me.Q972.Name = "Q972"
        Me.Q972.Size = New System.Drawing.Size(14, 13)
        Me.Q972.TabIndex = 4
        Me.Q972.UseVisualStyleBackColor = True
        '
        'Q971
        '
        Me.Q971.AutoSize = True
        Me.Q971.Checked = True
        Me.Q971.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q971.Location = New System.Drawing.Point(410, 11)
        Me.Q971.Name = "Q971"
        Me.Q971.Size = New System.Drawing.Size(14, 13)
        Me.Q971.TabIndex = 3
        Me.Q971.TabStop = True
        Me.Q971.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(3, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(315, 40)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "7. สมาธิไม่ดีเวลาทำอะไร เช่น ดูโทรทัศน์ ฟังวิทยุ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    หรือทำงานที่ต้องใช้ความตั้งใจ"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Q964)
        Me.Panel6.Controls.Add(Me.Q963)
        Me.Panel6.Controls.Add(Me.Q962)
        Me.Panel6.Controls.Add(Me.Q961)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Location = New System.Drawing.Point(14, 213)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(727, 55)
        Me.Panel6.TabIndex = 11
        '
        'Q964
        '
        Me.Q964.AutoSize = True
        Me.Q964.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q964.Location = New System.Drawing.Point(688, 11)
        Me.Q964.Name = "Q964"
        Me.Q964.Size = New System.Drawing.Size(14, 13)
        Me.Q964.TabIndex = 6
        Me.Q964.UseVisualStyleBackColor = True
        '
        'Q963
        '
        Me.Q963.AutoSize = True
        Me.Q963.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q963.Location = New System.Drawing.Point(598, 11)
        Me.Q963.Name = "Q963"
        Me.Q963.Size = New System.Drawing.Size(14, 13)
        Me.Q963.TabIndex = 5
        Me.Q963.UseVisualStyleBackColor = True
        '
        'Q962
        '
        Me.Q962.AutoSize = True
        Me.Q962.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q962.Location = New System.Drawing.Point(501, 11)
        Me.Q962.Name = "Q962"
        Me.Q962.Size = New System.Drawing.Size(14, 13)
        Me.Q962.TabIndex = 4
        Me.Q962.UseVisualStyleBackColor = True
        '
        'Q961
        '
        Me.Q961.AutoSize = True
        Me.Q961.Checked = True
        Me.Q961.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q961.Location = New System.Drawing.Point(410, 11)
        Me.Q961.Name = "Q961"
        Me.Q961.Size = New System.Drawing.Size(14, 13)
        Me.Q961.TabIndex = 3
        Me.Q961.TabStop = True
        Me.Q961.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(3, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(263, 40)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "6. รู้สึกไม่ดีกับตัวเอง คิดว่าตัวเองล้มเหลว" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    หรือทำให้ตัวเองหรือครอบครัวผิดหวัง"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Q934)
        Me.Panel5.Controls.Add(Me.Q933)
        Me.Panel5.Controls.Add(Me.Q932)
        Me.Panel5.Controls.Add(Me.Q931)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Location = New System.Drawing.Point(14, 105)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(727, 37)
        Me.Panel5.TabIndex = 8
        '
        'Q934
        '
        Me.Q934.AutoSize = True
        Me.Q934.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q934.Location = New System.Drawing.Point(688, 11)
        Me.Q934.Name = "Q934"
        Me.Q934.Size = New System.Drawing.Size(14, 13)
        Me.Q934.TabIndex = 6
        Me.Q934.UseVisualStyleBackColor = True
        '
        'Q933
        '
        Me.Q933.AutoSize = True
        Me.Q933.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q933.Location = New System.Drawing.Point(598, 11)
        Me.Q933.Name = "Q933"
        Me.Q933.Size = New System.Drawing.Size(14, 13)
        Me.Q933.TabIndex = 5
        Me.Q933.UseVisualStyleBackColor = True
        '
        'Q932
        '
        Me.Q932.AutoSize = True
        Me.Q932.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q932.Location = New System.Drawing.Point(501, 11)
        Me.Q932.Name = "Q932"
        Me.Q932.Size = New System.Drawing.Size(14, 13)
        Me.Q932.TabIndex = 4
        Me.Q932.UseVisualStyleBackColor = True
        '
        'Q931
        '
        Me.Q931.AutoSize = True
        Me.Q931.Checked = True
        Me.Q931.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q931.Location = New System.Drawing.Point(410, 11)
        Me.Q931.Name = "Q931"
        Me.Q931.Size = New System.Drawing.Size(14, 13)
        Me.Q931.TabIndex = 3
        Me.Q931.TabStop = True
        Me.Q931.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(3, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(279, 20)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "3. หลับยาก หรือหลับๆ ตื่นๆ หรือหลับมากไป"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Q954)
        Me.Panel7.Controls.Add(Me.Q953)
        Me.Panel7.Controls.Add(Me.Q952)
        Me.Panel7.Controls.Add(Me.Q951)
        Me.Panel7.Controls.Add(Me.Label11)
        Me.Panel7.Location = New System.Drawing.Point(14, 177)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(727, 37)
        Me.Panel7.TabIndex = 10
        '
        'Q954
        '
        Me.Q954.AutoSize = True
        Me.Q954.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q954.Location = New System.Drawing.Point(688, 11)
        Me.Q954.Name = "Q954"
        Me.Q954.Size = New System.Drawing.Size(14, 13)
        Me.Q954.TabIndex = 6
        Me.Q954.UseVisualStyleBackColor = True
        '
        'Q953
        '
        Me.Q953.AutoSize = True
        Me.Q953.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q953.Location = New System.Drawing.Point(598, 11)
        Me.Q953.Name = "Q953"
        Me.Q953.Size = New System.Drawing.Size(14, 13)
        Me.Q953.TabIndex = 5
        Me.Q953.UseVisualStyleBackColor = True
        '
        'Q952
        '
        Me.Q952.AutoSize = True
        Me.Q952.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q952.Location = New System.Drawing.Point(501, 11)
        Me.Q952.Name = "Q952"
        Me.Q952.Size = New System.Drawing.Size(14, 13)
        Me.Q952.TabIndex = 4
        Me.Q952.UseVisualStyleBackColor = True
        '
        'Q951
        '
        Me.Q951.AutoSize = True
        Me.Q951.Checked = True
        Me.Q951.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q951.Location = New System.Drawing.Point(410, 11)
        Me.Q951.Name = "Q951"
        Me.Q951.Size = New System.Drawing.Size(14, 13)
        Me.Q951.TabIndex = 3
        Me.Q951.TabStop = True
        Me.Q951.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(3, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(208, 20)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "5. เบื่ออาหาร หรือกินมากเกินไป"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Q924)
        Me.Panel4.Controls.Add(Me.Q923)
        Me.Panel4.Controls.Add(Me.Q922)
        Me.Panel4.Controls.Add(Me.Q921)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Location = New System.Drawing.Point(14, 69)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(727, 37)
        Me.Panel4.TabIndex = 7
        '
        'Q924
        '
        Me.Q924.AutoSize = True
        Me.Q924.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q924.Location = New System.Drawing.Point(688, 11)
        Me.Q924.Name = "Q924"
        Me.Q924.Size = New System.Drawing.Size(14, 13)
        Me.Q924.TabIndex = 6
        Me.Q924.UseVisualStyleBackColor = True
        '
        'Q923
        '
        Me.Q923.AutoSize = True
        Me.Q923.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q923.Location = New System.Drawing.Point(598, 11)
        Me.Q923.Name = "Q923"
        Me.Q923.Size = New System.Drawing.Size(14, 13)
        Me.Q923.TabIndex = 5
        Me.Q923.UseVisualStyleBackColor = True
        '
        'Q922
        '
        Me.Q922.AutoSize = True
        Me.Q922.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q922.Location = New System.Drawing.Point(501, 11)
        Me.Q922.Name = "Q922"
        Me.Q922.Size = New System.Drawing.Size(14, 13)
        Me.Q922.TabIndex = 4
        Me.Q922.UseVisualStyleBackColor = True
        '
        'Q921
        '
        Me.Q921.AutoSize = True
        Me.Q921.Checked = True
        Me.Q921.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q921.Location = New System.Drawing.Point(410, 11)
        Me.Q921.Name = "Q921"
        Me.Q921.Size = New System.Drawing.Size(14, 13)
        Me.Q921.TabIndex = 3
        Me.Q921.TabStop = True
        Me.Q921.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(3, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(189, 20)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "2. ไม่สบายใจ ซึมเศร้า ท้อแท้"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Q944)
        Me.Panel8.Controls.Add(Me.Q943)
        Me.Panel8.Controls.Add(Me.Q942)
        Me.Panel8.Controls.Add(Me.Q941)
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Location = New System.Drawing.Point(14, 141)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(727, 37)
        Me.Panel8.TabIndex = 9
        '
        'Q944
        '
        Me.Q944.AutoSize = True
        Me.Q944.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q944.Location = New System.Drawing.Point(688, 11)
        Me.Q944.Name = "Q944"
        Me.Q944.Size = New System.Drawing.Size(14, 13)
        Me.Q944.TabIndex = 6
        Me.Q944.UseVisualStyleBackColor = True
        '
        'Q943
        '
        Me.Q943.AutoSize = True
        Me.Q943.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q943.Location = New System.Drawing.Point(598, 11)
        Me.Q943.Name = "Q943"
        Me.Q943.Size = New System.Drawing.Size(14, 13)
        Me.Q943.TabIndex = 5
        Me.Q943.UseVisualStyleBackColor = True
        '
        'Q942
        '
        Me.Q942.AutoSize = True
        Me.Q942.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q942.Location = New System.Drawing.Point(501, 11)
        Me.Q942.Name = "Q942"
        Me.Q942.Size = New System.Drawing.Size(14, 13)
        Me.Q942.TabIndex = 4
        Me.Q942.UseVisualStyleBackColor = True
        '
        'Q941
        '
        Me.Q941.AutoSize = True
        Me.Q941.Checked = True
        Me.Q941.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q941.Location = New System.Drawing.Point(410, 11)
        Me.Q941.Name = "Q941"
        Me.Q941.Size = New System.Drawing.Size(14, 13)
        Me.Q941.TabIndex = 3
        Me.Q941.TabStop = True
        Me.Q941.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(3, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(201, 20)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "4. เหนื่อยง่าย หรือไม่ค่อยมีแรง"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(669, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "เป็นทุกวัน"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(595, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "เป็นบ่อย"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(489, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "เป็นบางวัน"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(401, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "ไม่มีเลย"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Q914)
        Me.Panel3.Controls.Add(Me.Q913)
        Me.Panel3.Controls.Add(Me.Q912)
        Me.Panel3.Controls.Add(Me.Q911)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(14, 33)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(727, 37)
        Me.Panel3.TabIndex = 5
        '
        'Q914
        '
        Me.Q914.AutoSize = True
        Me.Q914.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q914.Location = New System.Drawing.Point(688, 11)
        Me.Q914.Name = "Q914"
        Me.Q914.Size = New System.Drawing.Size(14, 13)
        Me.Q914.TabIndex = 6
        Me.Q914.UseVisualStyleBackColor = True
        '
        'Q913
        '
        Me.Q913.AutoSize = True
        Me.Q913.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q913.Location = New System.Drawing.Point(598, 11)
        Me.Q913.Name = "Q913"
        Me.Q913.Size = New System.Drawing.Size(14, 13)
        Me.Q913.TabIndex = 5
        Me.Q913.UseVisualStyleBackColor = True
        '
        'Q912
        '
        Me.Q912.AutoSize = True
        Me.Q912.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q912.Location = New System.Drawing.Point(501, 11)
        Me.Q912.Name = "Q912"
        Me.Q912.Size = New System.Drawing.Size(14, 13)
        Me.Q912.TabIndex = 4
        Me.Q912.UseVisualStyleBackColor = True
        '
        'Q911
        '
        Me.Q911.AutoSize = True
        Me.Q911.Checked = True
        Me.Q911.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Q911.Location = New System.Drawing.Point(410, 11)
        Me.Q911.Name = "Q911"
        Me.Q911.Size = New System.Drawing.Size(14, 13)
        Me.Q911.TabIndex = 3
        Me.Q911.TabStop = True
        Me.Q911.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(186, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "1. เบื่อ ไม่สนใจอยากทำอะไร"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_print
        Me.Button1.Location = New System.Drawing.Point(883, 649)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 40)
        Me.Button1.TabIndex = 883
        Me.Button1.Text = "พิมพ์"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(794, 649)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(83, 40)
        Me.cmdSave.TabIndex = 882
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(698, 661)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(87, 21)
        Me.chkDelete.TabIndex = 884
        Me.chkDelete.Text = "ยกเลิกข้อมูล"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Crimson
        Me.Label16.Location = New System.Drawing.Point(218, 649)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 17)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "คะแนนรวม 9Q"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 23)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(201, 616)
        Me.ListView1.TabIndex = 885
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Crimson
        Me.Label17.Location = New System.Drawing.Point(9, 673)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(418, 17)
        Me.Label17.TabIndex = 886
        Me.Label17.Text = "หมายเหตุ ระบบจะบันทึกข้อมูลในแฟ้ม SPECIALPP ให้ตามผลการประเมิน 2Q และ 9Q"
        '
        'frmDepressForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(978, 696)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDepressForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แบบคัดกรองกรณีโรคซึมเศร้า (2 Q และ 9 Q)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Q994 As System.Windows.Forms.RadioButton
    Friend WithEvents Q993 As System.Windows.Forms.RadioButton
    Friend WithEvents Q992 As System.Windows.Forms.RadioButton
    Friend WithEvents Q991 As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Q984 As System.Windows.Forms.RadioButton
    Friend WithEvents Q983 As System.Windows.Forms.RadioButton
    Friend WithEvents Q982 As System.Windows.Forms.RadioButton
    Friend WithEvents Q981 As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Q974 As System.Windows.Forms.RadioButton
    Friend WithEvents Q973 As System.Windows.Forms.RadioButton
    Friend WithEvents Q972 As System.Windows.Forms.RadioButton
    Friend WithEvents Q971 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Q964 As System.Windows.Forms.RadioButton
    Friend WithEvents Q963 As System.Windows.Forms.RadioButton
    Friend WithEvents Q962 As System.Windows.Forms.RadioButton
    Friend WithEvents Q961 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Q934 As System.Windows.Forms.RadioButton
    Friend WithEvents Q933 As System.Windows.Forms.RadioButton
    Friend WithEvents Q932 As System.Windows.Forms.RadioButton
    Friend WithEvents Q931 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Q954 As System.Windows.Forms.RadioButton
    Friend WithEvents Q953 As System.Windows.Forms.RadioButton
    Friend WithEvents Q952 As System.Windows.Forms.RadioButton
    Friend WithEvents Q951 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Q924 As System.Windows.Forms.RadioButton
    Friend WithEvents Q923 As System.Windows.Forms.RadioButton
    Friend WithEvents Q922 As System.Windows.Forms.RadioButton
    Friend WithEvents Q921 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Q944 As System.Windows.Forms.RadioButton
    Friend WithEvents Q943 As System.Windows.Forms.RadioButton
    Friend WithEvents Q942 As System.Windows.Forms.RadioButton
    Friend WithEvents Q941 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Q914 As System.Windows.Forms.RadioButton
    Friend WithEvents Q913 As System.Windows.Forms.RadioButton
    Friend WithEvents Q912 As System.Windows.Forms.RadioButton
    Friend WithEvents Q911 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents optQ7 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ6 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ5 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ4 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ3 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ2 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
