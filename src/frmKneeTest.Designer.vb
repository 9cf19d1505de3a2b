<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKneeTest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKneeTest))
        Me.txtADL1 = New System.Windows.Forms.TextBox()
        Me.cboADL1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtADL2 = New System.Windows.Forms.TextBox()
        Me.cboADL2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtADL3 = New System.Windows.Forms.TextBox()
        Me.cboADL3 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtADL6 = New System.Windows.Forms.TextBox()
        Me.cboADL6 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtADL5 = New System.Windows.Forms.TextBox()
        Me.cboADL5 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtADL4 = New System.Windows.Forms.TextBox()
        Me.cboADL4 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtADL12 = New System.Windows.Forms.TextBox()
        Me.cboADL12 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtADL11 = New System.Windows.Forms.TextBox()
        Me.cboADL11 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtADL10 = New System.Windows.Forms.TextBox()
        Me.cboADL10 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtADL9 = New System.Windows.Forms.TextBox()
        Me.cboADL9 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtADL8 = New System.Windows.Forms.TextBox()
        Me.cboADL8 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtADL7 = New System.Windows.Forms.TextBox()
        Me.cboADL7 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTESTRESULT = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtADL1
        '
        Me.txtADL1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL1.Location = New System.Drawing.Point(53, 35)
        Me.txtADL1.Name = "txtADL1"
        Me.txtADL1.Size = New System.Drawing.Size(35, 22)
        Me.txtADL1.TabIndex = 815
        Me.txtADL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL1
        '
        Me.cboADL1.DropDownWidth = 316
        Me.cboADL1.FormattingEnabled = True
        Me.cboADL1.Items.AddRange(New Object() {"อยู่เฉยๆ ก็ปวดมากขยับไม่ได้ (0)", "อาการปวดเข่าเพิ่มมากขึ้นปวดนานขึ้น (1)", "หลังใช้งานนานอาการปวดเข่าเพิ่มมากขึ้น พักแล้วดีขึ้น เป็นๆหายๆ (2)", "อาการปวดลึกๆ ที่เข่าเล็กน้อย เฉพาะเวลาขยับตัวหรืออยู่ในบางท่าเท่านั้น (3)", "ไม่มีอาการ (4)"})
        Me.cboADL1.Location = New System.Drawing.Point(94, 35)
        Me.cboADL1.Name = "cboADL1"
        Me.cboADL1.Size = New System.Drawing.Size(366, 22)
        Me.cboADL1.TabIndex = 817
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 14)
        Me.Label1.TabIndex = 816
        Me.Label1.Text = "ข้อ 1 ลักษณะอาการเจ็บปวดเข่าของท่าน"
        '
        'txtADL2
        '
        Me.txtADL2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL2.Location = New System.Drawing.Point(53, 82)
        Me.txtADL2.Name = "txtADL2"
        Me.txtADL2.Size = New System.Drawing.Size(35, 22)
        Me.txtADL2.TabIndex = 818
        Me.txtADL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL2
        '
        Me.cboADL2.DropDownWidth = 316
        Me.cboADL2.FormattingEnabled = True
        Me.cboADL2.Items.AddRange(New Object() {"ไม่สามารถทำได้ (0)", "เริ่มมีปัญหาทำด้วยความยากลำยาก (1)", "มีอาการปวดเข่า/ข้อเข่าฝืดตึงเล็กน้อย บ่อยครั้ง (2)", "มีอาการปวดเข่า/ข้อเข่าฝืดตึงขัดเล็กน้อย แต่น้อยมาก (3)", "ไม่มีปัญหา (4) "})
        Me.cboADL2.Location = New System.Drawing.Point(94, 82)
        Me.cboADL2.Name = "cboADL2"
        Me.cboADL2.Size = New System.Drawing.Size(366, 22)
        Me.cboADL2.TabIndex = 820
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(485, 14)
        Me.Label2.TabIndex = 819
        Me.Label2.Text = "ข้อ 2 ท่านมีปัญหาเรื่องเข่าในการทำกิจวัตรประจำวันด้วยตนเองหรือไม่ เช่น การยืนอาบน้ำด้วยตนเอง"
        '
        'txtADL3
        '
        Me.txtADL3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL3.Location = New System.Drawing.Point(53, 131)
        Me.txtADL3.Name = "txtADL3"
        Me.txtADL3.Size = New System.Drawing.Size(35, 22)
        Me.txtADL3.TabIndex = 821
        Me.txtADL3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL3
        '
        Me.cboADL3.DropDownWidth = 316
        Me.cboADL3.FormattingEnabled = True
        Me.cboADL3.Items.AddRange(New Object() {"ไม่สามารถทำได้ (0)", "มีอาการปวดเข่า/ข้อเข่าฝืด ก้าวขึ้นลงด้วยความยากลำบาก (1)", "มีอาการปวดเข่า/ข้อเข่าฝืด ก้าวขึ้นลงได้ช้ากว่าปกติ (2)", "มีอาการปวดเข่า/ข้อเข่าฝืดตึงขัดเล็กน้อย แต่น้อยมาก (3)", "ไม่มีอาการใดๆ (4) "})
        Me.cboADL3.Location = New System.Drawing.Point(94, 131)
        Me.cboADL3.Name = "cboADL3"
        Me.cboADL3.Size = New System.Drawing.Size(366, 22)
        Me.cboADL3.TabIndex = 823
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(333, 14)
        Me.Label3.TabIndex = 822
        Me.Label3.Text = "ข้อ 3 ท่านมีปัญหาเรื่องเข่าเมื่อก้าวขึ้นลงรถ หรือรถประจำทางหรือไม่"
        '
        'txtADL6
        '
        Me.txtADL6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL6.Location = New System.Drawing.Point(53, 269)
        Me.txtADL6.Name = "txtADL6"
        Me.txtADL6.Size = New System.Drawing.Size(35, 22)
        Me.txtADL6.TabIndex = 830
        Me.txtADL6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL6
        '
        Me.cboADL6.DropDownWidth = 316
        Me.cboADL6.FormattingEnabled = True
        Me.cboADL6.Items.AddRange(New Object() {"ตลอดเวลา (0)", "เป็นส่วนใหญ่ (1)", "เป็นบางครั้ง (2)", "ในช่วง 2-3 ก้าวแรกที่ออกเดินเท่านั้น (3)", "ไม่เคย (4) "})
        Me.cboADL6.Location = New System.Drawing.Point(94, 269)
        Me.cboADL6.Name = "cboADL6"
        Me.cboADL6.Size = New System.Drawing.Size(366, 22)
        Me.cboADL6.TabIndex = 832
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(448, 14)
        Me.Label4.TabIndex = 831
        Me.Label4.Text = "ข้อ 6 ท่านต้องเดินโยกตัว( เดินกระโผลกกระเผลก )เพราะอาการที่เกิดจากเข่าของท่านหรือไม่"
        '
        'txtADL5
        '
        Me.txtADL5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL5.Location = New System.Drawing.Point(53, 220)
        Me.txtADL5.Name = "txtADL5"
        Me.txtADL5.Size = New System.Drawing.Size(35, 22)
        Me.txtADL5.TabIndex = 827
        Me.txtADL5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL5
        '
        Me.cboADL5.DropDownWidth = 316
        Me.cboADL5.FormattingEnabled = True
        Me.cboADL5.Items.AddRange(New Object() {"ปวดมากไม่สามารถลุกขึ้นได้  (0)", "มีอาการปวดเข่ามาก/ข้อเข่าฝืด ลุกขึ้นยืนได้ด้วยความยากลำบาก  (1)", "มีอาการปวดเข่าข้อเข่าฝืดปานกลาง  (2)", "มีอาการปวดเข่า/ข้อเข่าฝืดเล็กน้อย  (3)", "ไม่มีอาการ  (4) "})
        Me.cboADL5.Location = New System.Drawing.Point(94, 220)
        Me.cboADL5.Name = "cboADL5"
        Me.cboADL5.Size = New System.Drawing.Size(366, 22)
        Me.cboADL5.TabIndex = 829
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(390, 14)
        Me.Label5.TabIndex = 828
        Me.Label5.Text = "ข้อ 5 หลังทานอาหารเสร็จ ในขณะที่ลุกจากเก้าอี้นั่ง เข่าของท่านมีอาการอย่างไร"
        '
        'txtADL4
        '
        Me.txtADL4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL4.Location = New System.Drawing.Point(53, 173)
        Me.txtADL4.Name = "txtADL4"
        Me.txtADL4.Size = New System.Drawing.Size(35, 22)
        Me.txtADL4.TabIndex = 824
        Me.txtADL4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL4
        '
        Me.cboADL4.DropDownWidth = 316
        Me.cboADL4.FormattingEnabled = True
        Me.cboADL4.Items.AddRange(New Object() {"ทำไม่ได้และเดินไม่ไหว  (0)", "เเดินได้แค่รอบบ้านเท่านั้น เริ่มมีอาการปวด (1)", "เดินได้เพียง 5 – 15 นาที  เริ่มมีอาการปวด (2)", "เดินได้ 6 – 60 นาที  เริ่มมีอาการปวด  (3)", "เดินได้เกิน 1 ชั่วโมง โดยไม่มีอาการอะไร  (4)"})
        Me.cboADL4.Location = New System.Drawing.Point(94, 173)
        Me.cboADL4.Name = "cboADL4"
        Me.cboADL4.Size = New System.Drawing.Size(366, 22)
        Me.cboADL4.TabIndex = 826
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(376, 14)
        Me.Label6.TabIndex = 825
        Me.Label6.Text = "ข้อ 4 ระยะเวลานานเท่าไรที่ท่านเดินได้มากที่สุดก่อนที่ท่านจะมีอาการปวดเข่า"
        '
        'txtADL12
        '
        Me.txtADL12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL12.Location = New System.Drawing.Point(53, 547)
        Me.txtADL12.Name = "txtADL12"
        Me.txtADL12.Size = New System.Drawing.Size(35, 22)
        Me.txtADL12.TabIndex = 848
        Me.txtADL12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL12
        '
        Me.cboADL12.DropDownWidth = 316
        Me.cboADL12.FormattingEnabled = True
        Me.cboADL12.Items.AddRange(New Object() {"เดินลงไม่ได้ (0)", "เดินลงได้ด้วยความยากลำบากมาก (1)", "เดินลงได้ เริ่มมีอาการปวดเข่า/ตึงเข่ามากขึ้น (2)", "เดินลงได้ เริ่มมีอาการปวดเข่า/ตึงเข่าเล็กน้อย (3)", "เดินลงได้ เป็นปกติ (4) "})
        Me.cboADL12.Location = New System.Drawing.Point(94, 547)
        Me.cboADL12.Name = "cboADL12"
        Me.cboADL12.Size = New System.Drawing.Size(366, 22)
        Me.cboADL12.TabIndex = 850
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 526)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 14)
        Me.Label7.TabIndex = 849
        Me.Label7.Text = "ข้อ 12 ท่านสามารถเดินลงบันไดได้หรือไม่" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtADL11
        '
        Me.txtADL11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL11.Location = New System.Drawing.Point(53, 498)
        Me.txtADL11.Name = "txtADL11"
        Me.txtADL11.Size = New System.Drawing.Size(35, 22)
        Me.txtADL11.TabIndex = 845
        Me.txtADL11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL11
        '
        Me.cboADL11.DropDownWidth = 316
        Me.cboADL11.FormattingEnabled = True
        Me.cboADL11.Items.AddRange(New Object() {"ไปไม่ไหว (0)", "พอไปได้ แต่ด้วยความยากลำบากมาก (1)", "ไปได้ เริ่มมีอาการปวดเข่า /ตึงเข่ามากขึ้น (2)", "ไปได้ เริ่มมีอาการปวดเข่า/ตึงเข่าเล็กน้อย (3)", "ได้เป็นปกติ (4) "})
        Me.cboADL11.Location = New System.Drawing.Point(94, 498)
        Me.cboADL11.Name = "cboADL11"
        Me.cboADL11.Size = New System.Drawing.Size(366, 22)
        Me.cboADL11.TabIndex = 847
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 478)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(275, 14)
        Me.Label8.TabIndex = 846
        Me.Label8.Text = "ข้อ 11 ท่านสามารถไปซื้อของใช้ต่างๆได้ด้วยตัวท่านเอง"
        '
        'txtADL10
        '
        Me.txtADL10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL10.Location = New System.Drawing.Point(53, 451)
        Me.txtADL10.Name = "txtADL10"
        Me.txtADL10.Size = New System.Drawing.Size(35, 22)
        Me.txtADL10.TabIndex = 842
        Me.txtADL10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL10
        '
        Me.cboADL10.DropDownWidth = 316
        Me.cboADL10.FormattingEnabled = True
        Me.cboADL10.Items.AddRange(New Object() {"ตลอดเวลา (0)", "ส่วนมาก (1)", "บางครั้ง (2)", "ในช่วงแรกที่ก้าวเดินเท่านั้น (3)", "ไม่เคย (4)"})
        Me.cboADL10.Location = New System.Drawing.Point(94, 451)
        Me.cboADL10.Name = "cboADL10"
        Me.cboADL10.Size = New System.Drawing.Size(366, 22)
        Me.cboADL10.TabIndex = 844
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 434)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(411, 14)
        Me.Label9.TabIndex = 843
        Me.Label9.Text = "ข้อ 10 ท่านเคยมีความรู้สึกว่าเข่าของท่านทรุดลงทันทีหรือหมดแรงทันทีจนตัวทรุดลง"
        '
        'txtADL9
        '
        Me.txtADL9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL9.Location = New System.Drawing.Point(53, 409)
        Me.txtADL9.Name = "txtADL9"
        Me.txtADL9.Size = New System.Drawing.Size(35, 22)
        Me.txtADL9.TabIndex = 839
        Me.txtADL9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL9
        '
        Me.cboADL9.DropDownWidth = 316
        Me.cboADL9.FormattingEnabled = True
        Me.cboADL9.Items.AddRange(New Object() {"ตลอดเวลา (0)", "ส่วนมาก (1)", "บางครั้ง (2)", "น้อยมาก (3)", "ไม่มี (4) "})
        Me.cboADL9.Location = New System.Drawing.Point(94, 409)
        Me.cboADL9.Name = "cboADL9"
        Me.cboADL9.Size = New System.Drawing.Size(366, 22)
        Me.cboADL9.TabIndex = 841
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 388)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(321, 14)
        Me.Label10.TabIndex = 840
        Me.Label10.Text = "ข้อ 9 ในขณะที่คุณทำงาน/ทำงานบ้านท่านมีอาการปวดเข่าหรือไม่" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtADL8
        '
        Me.txtADL8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL8.Location = New System.Drawing.Point(53, 360)
        Me.txtADL8.Name = "txtADL8"
        Me.txtADL8.Size = New System.Drawing.Size(35, 22)
        Me.txtADL8.TabIndex = 836
        Me.txtADL8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL8
        '
        Me.cboADL8.DropDownWidth = 316
        Me.cboADL8.FormattingEnabled = True
        Me.cboADL8.Items.AddRange(New Object() {"ทุกคืน (0)", "ส่วนมาก (1)", "บางคืน (2)", "ใน 1 เดือนมี 1-2 ครั้ง (3)", "ไม่เคย (4) "})
        Me.cboADL8.Location = New System.Drawing.Point(94, 360)
        Me.cboADL8.Name = "cboADL8"
        Me.cboADL8.Size = New System.Drawing.Size(366, 22)
        Me.cboADL8.TabIndex = 838
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 340)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(276, 14)
        Me.Label11.TabIndex = 837
        Me.Label11.Text = "ข้อ 8 ท่านมีปัญหาปวดเข่า ในขณะที่นอนกลางคืนหรือไม่" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtADL7
        '
        Me.txtADL7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL7.Location = New System.Drawing.Point(53, 313)
        Me.txtADL7.Name = "txtADL7"
        Me.txtADL7.Size = New System.Drawing.Size(35, 22)
        Me.txtADL7.TabIndex = 833
        Me.txtADL7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL7
        '
        Me.cboADL7.DropDownWidth = 316
        Me.cboADL7.FormattingEnabled = True
        Me.cboADL7.Items.AddRange(New Object() {"ลุกไม่ไหว (0)", "ลุกได้แต่ยากลำบากมาก (1)", "ลุกได้แต่ยากขึ้น (2)", "ลุกได้  ลำบากเล็กน้อย (3)", "ลุกได้ง่าย (4)"})
        Me.cboADL7.Location = New System.Drawing.Point(94, 313)
        Me.cboADL7.Name = "cboADL7"
        Me.cboADL7.Size = New System.Drawing.Size(366, 22)
        Me.cboADL7.TabIndex = 835
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 296)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(246, 14)
        Me.Label12.TabIndex = 834
        Me.Label12.Text = "ข้อ 7 ท่านสามารถนั่งลงคุกเข่าและลุกขึ้นได้หรือไม่"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtADL12)
        Me.GroupBox1.Controls.Add(Me.cboADL1)
        Me.GroupBox1.Controls.Add(Me.cboADL12)
        Me.GroupBox1.Controls.Add(Me.txtADL1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtADL11)
        Me.GroupBox1.Controls.Add(Me.cboADL2)
        Me.GroupBox1.Controls.Add(Me.cboADL11)
        Me.GroupBox1.Controls.Add(Me.txtADL2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtADL10)
        Me.GroupBox1.Controls.Add(Me.cboADL3)
        Me.GroupBox1.Controls.Add(Me.cboADL10)
        Me.GroupBox1.Controls.Add(Me.txtADL3)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtADL9)
        Me.GroupBox1.Controls.Add(Me.cboADL4)
        Me.GroupBox1.Controls.Add(Me.cboADL9)
        Me.GroupBox1.Controls.Add(Me.txtADL4)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtADL8)
        Me.GroupBox1.Controls.Add(Me.cboADL5)
        Me.GroupBox1.Controls.Add(Me.cboADL8)
        Me.GroupBox1.Controls.Add(Me.txtADL5)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtADL7)
        Me.GroupBox1.Controls.Add(Me.cboADL6)
        Me.GroupBox1.Controls.Add(Me.cboADL7)
        Me.GroupBox1.Controls.Add(Me.txtADL6)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(561, 586)
        Me.GroupBox1.TabIndex = 851
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "แบบประเมินระดับความรุนแรงของโรคข้อเข่าเสื่อม  (Oxford Knee Score)"
        '
        'txtTESTRESULT
        '
        Me.txtTESTRESULT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTESTRESULT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTESTRESULT.Location = New System.Drawing.Point(383, 612)
        Me.txtTESTRESULT.Name = "txtTESTRESULT"
        Me.txtTESTRESULT.Size = New System.Drawing.Size(69, 22)
        Me.txtTESTRESULT.TabIndex = 852
        Me.txtTESTRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(18, 614)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(359, 16)
        Me.Label13.TabIndex = 853
        Me.Label13.Text = "บันทึกผลคะแนนผลการประเมิน (หากไม่ต้องการบันทึกรายละเอียด)"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(465, 605)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 35)
        Me.cmdSave.TabIndex = 854
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmKneeTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 646)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtTESTRESULT)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKneeTest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แบบประเมินระดับความรุนแรงของโรคข้อเข่าเสื่อม  (Oxford Knee Score)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtADL1 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtADL2 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtADL3 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtADL6 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtADL5 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtADL4 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtADL12 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtADL11 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtADL10 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL10 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtADL9 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL9 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtADL8 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtADL7 As System.Windows.Forms.TextBox
    Friend WithEvents cboADL7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTESTRESULT As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
