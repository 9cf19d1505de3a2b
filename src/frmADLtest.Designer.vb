<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADLtest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADLtest))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtADL1 = New System.Windows.Forms.TextBox()
        Me.cboADL1 = New System.Windows.Forms.ComboBox()
        Me.txtADL2 = New System.Windows.Forms.TextBox()
        Me.cboADL2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtADL3 = New System.Windows.Forms.TextBox()
        Me.cboADL3 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtADL4 = New System.Windows.Forms.TextBox()
        Me.cboADL4 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtADL5 = New System.Windows.Forms.TextBox()
        Me.cboADL5 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtADL10 = New System.Windows.Forms.TextBox()
        Me.cboADL10 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtADL9 = New System.Windows.Forms.TextBox()
        Me.cboADL9 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtADL8 = New System.Windows.Forms.TextBox()
        Me.cboADL8 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtADL7 = New System.Windows.Forms.TextBox()
        Me.cboADL7 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtADL6 = New System.Windows.Forms.TextBox()
        Me.cboADL6 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtTESTRESULT = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(341, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1. Feeding (รับประทานอาหารเมื่อเตรียมสำรับไว้ให้เรียบร้อยต่อหน้า)"
        '
        'txtADL1
        '
        Me.txtADL1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL1.Location = New System.Drawing.Point(32, 44)
        Me.txtADL1.Name = "txtADL1"
        Me.txtADL1.Size = New System.Drawing.Size(35, 22)
        Me.txtADL1.TabIndex = 818
        Me.txtADL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL1
        '
        Me.cboADL1.DropDownWidth = 316
        Me.cboADL1.FormattingEnabled = True
        Me.cboADL1.Items.AddRange(New Object() {"ไม่สามารถตักอาหารเข้าปากได้ ต้องมีคนป้อนให้ (0)", "ตักอาหารเองได้แต่ต้องมีคนช่วย เช่น ช่วยใช้ช้อนตักเตรียมไว้ให้หรือตัดเป็นเล็กๆไว้ล่วง" & _
                    "หน้า (1)", "ตักอาหารและช่วยตัวเองได้เป็นปกติ (2)"})
        Me.cboADL1.Location = New System.Drawing.Point(73, 44)
        Me.cboADL1.Name = "cboADL1"
        Me.cboADL1.Size = New System.Drawing.Size(697, 22)
        Me.cboADL1.TabIndex = 819
        '
        'txtADL2
        '
        Me.txtADL2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL2.Location = New System.Drawing.Point(32, 95)
        Me.txtADL2.Name = "txtADL2"
        Me.txtADL2.Size = New System.Drawing.Size(35, 22)
        Me.txtADL2.TabIndex = 821
        Me.txtADL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL2
        '
        Me.cboADL2.DropDownWidth = 316
        Me.cboADL2.FormattingEnabled = True
        Me.cboADL2.Items.AddRange(New Object() {"ต้องการความช่วยเหลือ (0)", "ทำเองได้ (รวมทั้งที่ทำได้เองถ้าเตรียมอุปกรณ์ไว้ให้) (1)"})
        Me.cboADL2.Location = New System.Drawing.Point(73, 95)
        Me.cboADL2.Name = "cboADL2"
        Me.cboADL2.Size = New System.Drawing.Size(697, 22)
        Me.cboADL2.TabIndex = 822
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(444, 14)
        Me.Label2.TabIndex = 820
        Me.Label2.Text = "2. Grooming (ล้างหน้า หวีผม แปรงฟัน โกนหนวด ในระยะเวลา 24 -  28 ชั่วโมงที่ผ่านมา" & _
            ")"
        '
        'txtADL3
        '
        Me.txtADL3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL3.Location = New System.Drawing.Point(32, 145)
        Me.txtADL3.Name = "txtADL3"
        Me.txtADL3.Size = New System.Drawing.Size(35, 22)
        Me.txtADL3.TabIndex = 824
        Me.txtADL3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL3
        '
        Me.cboADL3.DropDownWidth = 316
        Me.cboADL3.FormattingEnabled = True
        Me.cboADL3.Items.AddRange(New Object() {"ไม่สามารถนั่งได้ (นั่งแล้วจะล้มเสมอ) หรือต้องใช้คนสองคนช่วยกันยกขึ้น (0)", "ต้องการความช่วยเหลืออย่างมากจึงจะนั่งได้ เช่น ต้องใช้คนที่แข็งแรงหรือมีทักษะ 1 คน หรือ" & _
                    "ใช้คนทั่วไป 2  คนพยุงหรือดันขึ้นมาจึงจะนั่งอยู่ได้ (1)", "ต้องการความช่วยเหลือบ้าง เช่น บอกให้ทำตาม หรือช่วยพยุงเล็กน้อย หรือต้องมีคนดูแลเพื่อความปลอ" & _
                    "ดภัย (2)", "ทำได้เอง (3)"})
        Me.cboADL3.Location = New System.Drawing.Point(73, 145)
        Me.cboADL3.Name = "cboADL3"
        Me.cboADL3.Size = New System.Drawing.Size(697, 22)
        Me.cboADL3.TabIndex = 825
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(277, 14)
        Me.Label3.TabIndex = 823
        Me.Label3.Text = "3. Transfer (ลุกนั่งจากที่นอน หรือจากเตียงไปยังเก้าอี้)"
        '
        'txtADL4
        '
        Me.txtADL4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL4.Location = New System.Drawing.Point(32, 196)
        Me.txtADL4.Name = "txtADL4"
        Me.txtADL4.Size = New System.Drawing.Size(35, 22)
        Me.txtADL4.TabIndex = 827
        Me.txtADL4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL4
        '
        Me.cboADL4.DropDownWidth = 316
        Me.cboADL4.FormattingEnabled = True
        Me.cboADL4.Items.AddRange(New Object() {"ช่วยตัวเองไม่ได้ (0)", "ทำเองได้บ้าง (อย่างน้อยทำความสะอาดตัวเองได้หลังจากเสร็จธุระ) แต่ต้องการความช่วยเหลือในบางสิ่ง (1)", "ช่วยตัวเองได้ดี (ขึ้นนั่งและลงจากโถส้วมเองได้ ทำความสะอาดได้เรียบร้อยหลังจากเสร็จธุระ ถอด" & _
                    "ใส่ เสื้อผ้าได้เรียบร้อย) (2)"})
        Me.cboADL4.Location = New System.Drawing.Point(73, 196)
        Me.cboADL4.Name = "cboADL4"
        Me.cboADL4.Size = New System.Drawing.Size(697, 22)
        Me.cboADL4.TabIndex = 828
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 14)
        Me.Label4.TabIndex = 826
        Me.Label4.Text = "4. Toilet   use (ใช้ห้องน้ำ)"
        '
        'txtADL5
        '
        Me.txtADL5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL5.Location = New System.Drawing.Point(32, 247)
        Me.txtADL5.Name = "txtADL5"
        Me.txtADL5.Size = New System.Drawing.Size(35, 22)
        Me.txtADL5.TabIndex = 830
        Me.txtADL5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL5
        '
        Me.cboADL5.DropDownWidth = 316
        Me.cboADL5.FormattingEnabled = True
        Me.cboADL5.Items.AddRange(New Object() {"เคลื่อนที่ไปไหนไม่ได้ (0)", "ต้องใช้รถเข็นช่วยตัวเองให้เคลื่อนที่ได้เอง (ไม่ต้องมีคนเข็นให้) และจะต้องเข้าออกมุมห้องหรือประตูได้ (1)", "เดินหรือเคลื่อนที่โดยมีคนช่วย เช่น พยุง หรือบอกให้ทำตาม หรือต้องให้ความสนใจดูแลเพื่อความ" & _
                    "ปลอดภัย (2)", "เดินหรือเคลื่อนที่ได้เอง (3)"})
        Me.cboADL5.Location = New System.Drawing.Point(73, 247)
        Me.cboADL5.Name = "cboADL5"
        Me.cboADL5.Size = New System.Drawing.Size(697, 22)
        Me.cboADL5.TabIndex = 831
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 230)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(229, 14)
        Me.Label5.TabIndex = 829
        Me.Label5.Text = "5. Mobility (การเคลื่อนที่ภายในห้องหรือบ้าน)"
        '
        'txtADL10
        '
        Me.txtADL10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL10.Location = New System.Drawing.Point(32, 499)
        Me.txtADL10.Name = "txtADL10"
        Me.txtADL10.Size = New System.Drawing.Size(35, 22)
        Me.txtADL10.TabIndex = 845
        Me.txtADL10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL10
        '
        Me.cboADL10.DropDownWidth = 316
        Me.cboADL10.FormattingEnabled = True
        Me.cboADL10.Items.AddRange(New Object() {"กลั้นไม่ได้ หรือใส่สายสวนปัสสาวะแต่ไม่สามารถดูแลเองได้ (0)", "กลั้นไม่ได้บางครั้ง (เป็นน้อยกว่าวันละ 1 ครั้ง) (1)", "กลั้นได้เป็นปกติ (2)"})
        Me.cboADL10.Location = New System.Drawing.Point(73, 499)
        Me.cboADL10.Name = "cboADL10"
        Me.cboADL10.Size = New System.Drawing.Size(697, 22)
        Me.cboADL10.TabIndex = 846
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 482)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(288, 14)
        Me.Label6.TabIndex = 844
        Me.Label6.Text = "10. Bladder (การกลั้นปัสสาวะในระยะ 1 สัปดาห์ที่ผ่านมา)"
        '
        'txtADL9
        '
        Me.txtADL9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL9.Location = New System.Drawing.Point(32, 448)
        Me.txtADL9.Name = "txtADL9"
        Me.txtADL9.Size = New System.Drawing.Size(35, 22)
        Me.txtADL9.TabIndex = 842
        Me.txtADL9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL9
        '
        Me.cboADL9.DropDownWidth = 316
        Me.cboADL9.FormattingEnabled = True
        Me.cboADL9.Items.AddRange(New Object() {"กลั้นไม่ได้ หรือต้องการการสวนอุจจาระอยู่เสมอ (0)", "กลั้นไม่ได้บางครั้ง (เป็นน้อยกว่า ๑ ครั้งต่อสัปดาห์) (1)", "กลั้นได้เป็นปกติ (2)"})
        Me.cboADL9.Location = New System.Drawing.Point(73, 448)
        Me.cboADL9.Name = "cboADL9"
        Me.cboADL9.Size = New System.Drawing.Size(697, 22)
        Me.cboADL9.TabIndex = 843
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 431)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(315, 14)
        Me.Label7.TabIndex = 841
        Me.Label7.Text = "9. Bowels (การกลั้นการถ่ายอุจจาระในระยะ 1 สัปดาห์ที่ผ่านมา)"
        '
        'txtADL8
        '
        Me.txtADL8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL8.Location = New System.Drawing.Point(32, 397)
        Me.txtADL8.Name = "txtADL8"
        Me.txtADL8.Size = New System.Drawing.Size(35, 22)
        Me.txtADL8.TabIndex = 839
        Me.txtADL8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL8
        '
        Me.cboADL8.DropDownWidth = 316
        Me.cboADL8.FormattingEnabled = True
        Me.cboADL8.Items.AddRange(New Object() {"ต้องมีคนช่วยหรือทำให้ (0)", "อาบน้ำเองได้ (1)"})
        Me.cboADL8.Location = New System.Drawing.Point(73, 397)
        Me.cboADL8.Name = "cboADL8"
        Me.cboADL8.Size = New System.Drawing.Size(697, 22)
        Me.cboADL8.TabIndex = 840
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 380)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 14)
        Me.Label8.TabIndex = 838
        Me.Label8.Text = "8. Bathing (การอาบน้ำ)"
        '
        'txtADL7
        '
        Me.txtADL7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL7.Location = New System.Drawing.Point(32, 347)
        Me.txtADL7.Name = "txtADL7"
        Me.txtADL7.Size = New System.Drawing.Size(35, 22)
        Me.txtADL7.TabIndex = 836
        Me.txtADL7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL7
        '
        Me.cboADL7.DropDownWidth = 316
        Me.cboADL7.FormattingEnabled = True
        Me.cboADL7.Items.AddRange(New Object() {"ไม่สามารถทำได้ (0)", "ต้องการคนช่วย (1)", "ขึ้นลงได้เอง (ถ้าต้องใช้เครื่องช่วยเดิน เช่น walker จะต้องเอาขึ้นลงได้ด้วย) (2)"})
        Me.cboADL7.Location = New System.Drawing.Point(73, 347)
        Me.cboADL7.Name = "cboADL7"
        Me.cboADL7.Size = New System.Drawing.Size(697, 22)
        Me.cboADL7.TabIndex = 837
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(168, 14)
        Me.Label9.TabIndex = 835
        Me.Label9.Text = "7. Stairs (การขึ้นลงบันได 1 ชั้น)"
        '
        'txtADL6
        '
        Me.txtADL6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADL6.Location = New System.Drawing.Point(32, 296)
        Me.txtADL6.Name = "txtADL6"
        Me.txtADL6.Size = New System.Drawing.Size(35, 22)
        Me.txtADL6.TabIndex = 833
        Me.txtADL6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboADL6
        '
        Me.cboADL6.DropDownWidth = 316
        Me.cboADL6.FormattingEnabled = True
        Me.cboADL6.Items.AddRange(New Object() {"ต้องมีคนสวมใส่ให้ ช่วยตัวเองแทบไม่ได้หรือได้น้อย (0)", "ช่วยตัวเองได้ประมาณร้อยละ 50 ที่เหลือต้องมีคนช่วย (1)", "ช่วยตัวเองได้ดี (รวมทั้งการติดกระดุม รูดซิบ หรือใช้เสื้อผ้าที่ดัดแปลงให้เหมาะสมก็ได้) (2)"})
        Me.cboADL6.Location = New System.Drawing.Point(73, 296)
        Me.cboADL6.Name = "cboADL6"
        Me.cboADL6.Size = New System.Drawing.Size(697, 22)
        Me.cboADL6.TabIndex = 834
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 279)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(162, 14)
        Me.Label10.TabIndex = 832
        Me.Label10.Text = "6. Dressing (การสวมใส่เสื้อผ้า)"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(695, 559)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 35)
        Me.cmdSave.TabIndex = 857
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtTESTRESULT
        '
        Me.txtTESTRESULT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTESTRESULT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTESTRESULT.Location = New System.Drawing.Point(375, 566)
        Me.txtTESTRESULT.Name = "txtTESTRESULT"
        Me.txtTESTRESULT.Size = New System.Drawing.Size(69, 22)
        Me.txtTESTRESULT.TabIndex = 855
        Me.txtTESTRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(10, 568)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(359, 16)
        Me.Label13.TabIndex = 856
        Me.Label13.Text = "บันทึกผลคะแนนผลการประเมิน (หากไม่ต้องการบันทึกรายละเอียด)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboADL1)
        Me.GroupBox1.Controls.Add(Me.txtADL1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtADL10)
        Me.GroupBox1.Controls.Add(Me.cboADL2)
        Me.GroupBox1.Controls.Add(Me.cboADL10)
        Me.GroupBox1.Controls.Add(Me.txtADL2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtADL9)
        Me.GroupBox1.Controls.Add(Me.cboADL3)
        Me.GroupBox1.Controls.Add(Me.cboADL9)
        Me.GroupBox1.Controls.Add(Me.txtADL3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtADL8)
        Me.GroupBox1.Controls.Add(Me.cboADL4)
        Me.GroupBox1.Controls.Add(Me.cboADL8)
        Me.GroupBox1.Controls.Add(Me.txtADL4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtADL7)
        Me.GroupBox1.Controls.Add(Me.cboADL5)
        Me.GroupBox1.Controls.Add(Me.cboADL7)
        Me.GroupBox1.Controls.Add(Me.txtADL5)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtADL6)
        Me.GroupBox1.Controls.Add(Me.cboADL6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(790, 539)
        Me.GroupBox1.TabIndex = 858
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Barthel   Activities  of  Daily  Living :ADL"
        '
        'frmADLtest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 603)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtTESTRESULT)
        Me.Controls.Add(Me.Label13)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmADLtest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แบบประเมิน ADL"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtADL1 As TextBox
    Friend WithEvents cboADL1 As ComboBox
    Friend WithEvents txtADL2 As TextBox
    Friend WithEvents cboADL2 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtADL3 As TextBox
    Friend WithEvents cboADL3 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtADL4 As TextBox
    Friend WithEvents cboADL4 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtADL5 As TextBox
    Friend WithEvents cboADL5 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtADL10 As TextBox
    Friend WithEvents cboADL10 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtADL9 As TextBox
    Friend WithEvents cboADL9 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtADL8 As TextBox
    Friend WithEvents cboADL8 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtADL7 As TextBox
    Friend WithEvents cboADL7 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtADL6 As TextBox
    Friend WithEvents cboADL6 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents txtTESTRESULT As TextBox
    Public WithEvents Label13 As Label
    Friend WithEvents GroupBox1 As GroupBox
End Class
