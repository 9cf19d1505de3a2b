<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreenEldery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScreenEldery))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.opt1B1285 = New System.Windows.Forms.RadioButton()
        Me.opt1B1284 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.opt1B1252 = New System.Windows.Forms.RadioButton()
        Me.opt1B1251 = New System.Windows.Forms.RadioButton()
        Me.opt1B1250 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.opt1B1245 = New System.Windows.Forms.RadioButton()
        Me.opt1B1244 = New System.Windows.Forms.RadioButton()
        Me.opt1B1243 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.opt1B1242 = New System.Windows.Forms.RadioButton()
        Me.opt1B1241 = New System.Windows.Forms.RadioButton()
        Me.opt1B1240 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.opt1B1202 = New System.Windows.Forms.RadioButton()
        Me.opt1B1201 = New System.Windows.Forms.RadioButton()
        Me.opt1B1200 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.opt1B1272 = New System.Windows.Forms.RadioButton()
        Me.opt1B1271 = New System.Windows.Forms.RadioButton()
        Me.opt1B1270 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.opt1B1223 = New System.Windows.Forms.RadioButton()
        Me.opt1B1221 = New System.Windows.Forms.RadioButton()
        Me.opt1B1220 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.opt1B1261 = New System.Windows.Forms.RadioButton()
        Me.opt1B1260 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel8)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(15, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(835, 329)
        Me.GroupBox1.TabIndex = 891
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "การคัดกรองผู้สูงอายุ"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.opt1B1285)
        Me.Panel8.Controls.Add(Me.opt1B1284)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel8.Location = New System.Drawing.Point(8, 276)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(740, 32)
        Me.Panel8.TabIndex = 3
        '
        'opt1B1285
        '
        Me.opt1B1285.AutoSize = True
        Me.opt1B1285.Location = New System.Drawing.Point(491, 5)
        Me.opt1B1285.Name = "opt1B1285"
        Me.opt1B1285.Size = New System.Drawing.Size(65, 21)
        Me.opt1B1285.TabIndex = 2
        Me.opt1B1285.Text = "มีปัญหา"
        Me.opt1B1285.UseVisualStyleBackColor = True
        '
        'opt1B1284
        '
        Me.opt1B1284.AutoSize = True
        Me.opt1B1284.Location = New System.Drawing.Point(391, 6)
        Me.opt1B1284.Name = "opt1B1284"
        Me.opt1B1284.Size = New System.Drawing.Size(77, 21)
        Me.opt1B1284.TabIndex = 1
        Me.opt1B1284.Text = "ไม่มีปัญหา"
        Me.opt1B1284.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(201, 17)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "การตรวจคัดกรองภาวะกลั้นปัสสาวะ"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.opt1B1252)
        Me.Panel7.Controls.Add(Me.opt1B1251)
        Me.Panel7.Controls.Add(Me.opt1B1250)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel7.Location = New System.Drawing.Point(8, 106)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(827, 32)
        Me.Panel7.TabIndex = 6
        '
        'opt1B1252
        '
        Me.opt1B1252.AutoSize = True
        Me.opt1B1252.Location = New System.Drawing.Point(666, 6)
        Me.opt1B1252.Name = "opt1B1252"
        Me.opt1B1252.Size = New System.Drawing.Size(128, 21)
        Me.opt1B1252.TabIndex = 4
        Me.opt1B1252.Text = "มีปัญหาส่งไปรักษาต่อ"
        Me.opt1B1252.UseVisualStyleBackColor = True
        '
        'opt1B1251
        '
        Me.opt1B1251.AutoSize = True
        Me.opt1B1251.Location = New System.Drawing.Point(491, 5)
        Me.opt1B1251.Name = "opt1B1251"
        Me.opt1B1251.Size = New System.Drawing.Size(167, 21)
        Me.opt1B1251.TabIndex = 2
        Me.opt1B1251.Text = "มีปัญหาให้คำแนะนำและรักษา"
        Me.opt1B1251.UseVisualStyleBackColor = True
        '
        'opt1B1250
        '
        Me.opt1B1250.AutoSize = True
        Me.opt1B1250.Location = New System.Drawing.Point(391, 6)
        Me.opt1B1250.Name = "opt1B1250"
        Me.opt1B1250.Size = New System.Drawing.Size(77, 21)
        Me.opt1B1250.TabIndex = 1
        Me.opt1B1250.Text = "ไม่มีปัญหา"
        Me.opt1B1250.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(214, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "การตรวจคัดกรองความเสี่ยงต้อกระจก"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.opt1B1245)
        Me.Panel6.Controls.Add(Me.opt1B1244)
        Me.Panel6.Controls.Add(Me.opt1B1243)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel6.Location = New System.Drawing.Point(8, 76)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(827, 32)
        Me.Panel6.TabIndex = 5
        '
        'opt1B1245
        '
        Me.opt1B1245.AutoSize = True
        Me.opt1B1245.Location = New System.Drawing.Point(666, 6)
        Me.opt1B1245.Name = "opt1B1245"
        Me.opt1B1245.Size = New System.Drawing.Size(128, 21)
        Me.opt1B1245.TabIndex = 4
        Me.opt1B1245.Text = "มีปัญหาส่งไปรักษาต่อ"
        Me.opt1B1245.UseVisualStyleBackColor = True
        '
        'opt1B1244
        '
        Me.opt1B1244.AutoSize = True
        Me.opt1B1244.Location = New System.Drawing.Point(491, 5)
        Me.opt1B1244.Name = "opt1B1244"
        Me.opt1B1244.Size = New System.Drawing.Size(167, 21)
        Me.opt1B1244.TabIndex = 2
        Me.opt1B1244.Text = "มีปัญหาให้คำแนะนำและรักษา"
        Me.opt1B1244.UseVisualStyleBackColor = True
        '
        'opt1B1243
        '
        Me.opt1B1243.AutoSize = True
        Me.opt1B1243.Location = New System.Drawing.Point(391, 6)
        Me.opt1B1243.Name = "opt1B1243"
        Me.opt1B1243.Size = New System.Drawing.Size(77, 21)
        Me.opt1B1243.TabIndex = 1
        Me.opt1B1243.Text = "ไม่มีปัญหา"
        Me.opt1B1243.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(190, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "การตรวจคัดกรองสายตาระยะไกล"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.opt1B1242)
        Me.Panel5.Controls.Add(Me.opt1B1241)
        Me.Panel5.Controls.Add(Me.opt1B1240)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel5.Location = New System.Drawing.Point(8, 42)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(827, 32)
        Me.Panel5.TabIndex = 3
        '
        'opt1B1242
        '
        Me.opt1B1242.AutoSize = True
        Me.opt1B1242.Location = New System.Drawing.Point(666, 6)
        Me.opt1B1242.Name = "opt1B1242"
        Me.opt1B1242.Size = New System.Drawing.Size(128, 21)
        Me.opt1B1242.TabIndex = 4
        Me.opt1B1242.Text = "มีปัญหาส่งไปรักษาต่อ"
        Me.opt1B1242.UseVisualStyleBackColor = True
        '
        'opt1B1241
        '
        Me.opt1B1241.AutoSize = True
        Me.opt1B1241.Location = New System.Drawing.Point(491, 5)
        Me.opt1B1241.Name = "opt1B1241"
        Me.opt1B1241.Size = New System.Drawing.Size(167, 21)
        Me.opt1B1241.TabIndex = 2
        Me.opt1B1241.Text = "มีปัญหาให้คำแนะนำและรักษา"
        Me.opt1B1241.UseVisualStyleBackColor = True
        '
        'opt1B1240
        '
        Me.opt1B1240.AutoSize = True
        Me.opt1B1240.Location = New System.Drawing.Point(391, 6)
        Me.opt1B1240.Name = "opt1B1240"
        Me.opt1B1240.Size = New System.Drawing.Size(77, 21)
        Me.opt1B1240.TabIndex = 1
        Me.opt1B1240.Text = "ไม่มีปัญหา"
        Me.opt1B1240.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(190, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "การตรวจคัดกรองสายตาระยะใกล้"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(399, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(112, 21)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "ปกติทุกรายการ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.opt1B1202)
        Me.Panel4.Controls.Add(Me.opt1B1201)
        Me.Panel4.Controls.Add(Me.opt1B1200)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(8, 235)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(818, 39)
        Me.Panel4.TabIndex = 5
        '
        'opt1B1202
        '
        Me.opt1B1202.AutoSize = True
        Me.opt1B1202.Location = New System.Drawing.Point(666, 6)
        Me.opt1B1202.Name = "opt1B1202"
        Me.opt1B1202.Size = New System.Drawing.Size(134, 21)
        Me.opt1B1202.TabIndex = 3
        Me.opt1B1202.Text = "มีความเสี่ยงส่งรักษาต่อ"
        Me.opt1B1202.UseVisualStyleBackColor = True
        '
        'opt1B1201
        '
        Me.opt1B1201.AutoSize = True
        Me.opt1B1201.Location = New System.Drawing.Point(491, 8)
        Me.opt1B1201.Name = "opt1B1201"
        Me.opt1B1201.Size = New System.Drawing.Size(128, 21)
        Me.opt1B1201.TabIndex = 2
        Me.opt1B1201.Text = "ให้คำแนะนำและรักษา"
        Me.opt1B1201.UseVisualStyleBackColor = True
        '
        'opt1B1200
        '
        Me.opt1B1200.AutoSize = True
        Me.opt1B1200.Location = New System.Drawing.Point(391, 8)
        Me.opt1B1200.Name = "opt1B1200"
        Me.opt1B1200.Size = New System.Drawing.Size(93, 21)
        Me.opt1B1200.TabIndex = 1
        Me.opt1B1200.Text = "ไม่มีความเสี่ยง"
        Me.opt1B1200.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(231, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "การตรวจคัดกรองผู้สูงอายุที่มีภาวะหกล้ม"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opt1B1272)
        Me.Panel3.Controls.Add(Me.opt1B1271)
        Me.Panel3.Controls.Add(Me.opt1B1270)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(8, 200)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(821, 35)
        Me.Panel3.TabIndex = 4
        '
        'opt1B1272
        '
        Me.opt1B1272.AutoSize = True
        Me.opt1B1272.Location = New System.Drawing.Point(666, 10)
        Me.opt1B1272.Name = "opt1B1272"
        Me.opt1B1272.Size = New System.Drawing.Size(146, 21)
        Me.opt1B1272.TabIndex = 3
        Me.opt1B1272.Text = "ผิดปกติ และส่งไปรักษาต่อ"
        Me.opt1B1272.UseVisualStyleBackColor = True
        '
        'opt1B1271
        '
        Me.opt1B1271.AutoSize = True
        Me.opt1B1271.Location = New System.Drawing.Point(491, 8)
        Me.opt1B1271.Name = "opt1B1271"
        Me.opt1B1271.Size = New System.Drawing.Size(168, 21)
        Me.opt1B1271.TabIndex = 2
        Me.opt1B1271.Text = "ผิดปกติ ให้คำแนะนำและรักษา"
        Me.opt1B1271.UseVisualStyleBackColor = True
        '
        'opt1B1270
        '
        Me.opt1B1270.AutoSize = True
        Me.opt1B1270.Location = New System.Drawing.Point(391, 8)
        Me.opt1B1270.Name = "opt1B1270"
        Me.opt1B1270.Size = New System.Drawing.Size(47, 21)
        Me.opt1B1270.TabIndex = 1
        Me.opt1B1270.Text = "ปกติ"
        Me.opt1B1270.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "การตรวจคัดกรองข้อเข่าเสื่อมทางคลินิก"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opt1B1223)
        Me.Panel2.Controls.Add(Me.opt1B1221)
        Me.Panel2.Controls.Add(Me.opt1B1220)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(8, 166)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(821, 38)
        Me.Panel2.TabIndex = 3
        '
        'opt1B1223
        '
        Me.opt1B1223.AutoSize = True
        Me.opt1B1223.Location = New System.Drawing.Point(666, 10)
        Me.opt1B1223.Name = "opt1B1223"
        Me.opt1B1223.Size = New System.Drawing.Size(146, 21)
        Me.opt1B1223.TabIndex = 3
        Me.opt1B1223.Text = "ผิดปกติ และส่งไปรักษาต่อ"
        Me.opt1B1223.UseVisualStyleBackColor = True
        '
        'opt1B1221
        '
        Me.opt1B1221.AutoSize = True
        Me.opt1B1221.Location = New System.Drawing.Point(491, 10)
        Me.opt1B1221.Name = "opt1B1221"
        Me.opt1B1221.Size = New System.Drawing.Size(168, 21)
        Me.opt1B1221.TabIndex = 2
        Me.opt1B1221.Text = "ผิดปกติ ให้คำแนะนำและรักษา"
        Me.opt1B1221.UseVisualStyleBackColor = True
        '
        'opt1B1220
        '
        Me.opt1B1220.AutoSize = True
        Me.opt1B1220.Location = New System.Drawing.Point(391, 8)
        Me.opt1B1220.Name = "opt1B1220"
        Me.opt1B1220.Size = New System.Drawing.Size(47, 21)
        Me.opt1B1220.TabIndex = 1
        Me.opt1B1220.Text = "ปกติ"
        Me.opt1B1220.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(390, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "การตรวจคัดกรองสมรรถภาพสมอง (ภาวะสมองเสื่อม) โดยแบบ AMT "
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opt1B1261)
        Me.Panel1.Controls.Add(Me.opt1B1260)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(8, 136)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 32)
        Me.Panel1.TabIndex = 1
        '
        'opt1B1261
        '
        Me.opt1B1261.AutoSize = True
        Me.opt1B1261.Location = New System.Drawing.Point(491, 5)
        Me.opt1B1261.Name = "opt1B1261"
        Me.opt1B1261.Size = New System.Drawing.Size(80, 21)
        Me.opt1B1261.TabIndex = 2
        Me.opt1B1261.Text = "ไม่เหมาะสม"
        Me.opt1B1261.UseVisualStyleBackColor = True
        '
        'opt1B1260
        '
        Me.opt1B1260.AutoSize = True
        Me.opt1B1260.Location = New System.Drawing.Point(391, 6)
        Me.opt1B1260.Name = "opt1B1260"
        Me.opt1B1260.Size = New System.Drawing.Size(68, 21)
        Me.opt1B1260.TabIndex = 1
        Me.opt1B1260.Text = "เหมาะสม"
        Me.opt1B1260.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(294, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "การตรวจคัดกรองพฤติกรรมเสี่ยงต่อสุขภาพช่องปาก"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 385)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(838, 199)
        Me.ListView2.TabIndex = 892
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 355)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 17)
        Me.Label5.TabIndex = 894
        Me.Label5.Text = "รายการการคัดกรองที่จะบันทึก"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(732, 590)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(119, 36)
        Me.cmdSAVE.TabIndex = 895
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(810, 348)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 893
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'frmScreenEldery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 638)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdDrugAdd)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmScreenEldery"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การคัดกรองผู้สูงอายุ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1202 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1201 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1200 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1272 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1271 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1270 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1223 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1221 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1220 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1261 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1260 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1285 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1284 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1252 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1251 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1250 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1245 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1244 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1243 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents opt1B1242 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1241 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1B1240 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
