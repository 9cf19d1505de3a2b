<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNcdscreenfu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNcdscreenfu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtHbA1C = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBSTEST = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBSTEST = New System.Windows.Forms.MaskedTextBox()
        Me.txtRisk = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSuggest = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.txtBSLEVEL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDBP_2 = New System.Windows.Forms.TextBox()
        Me.txtSBP_2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDBP_1 = New System.Windows.Forms.TextBox()
        Me.txtSBP_1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSearchNCDSCREEN = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdSearchNCDSCREEN)
        Me.GroupBox1.Controls.Add(Me.txtHbA1C)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboBSTEST)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtBSTEST)
        Me.GroupBox1.Controls.Add(Me.txtRisk)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSuggest)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.txtBSLEVEL)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDBP_2)
        Me.GroupBox1.Controls.Add(Me.txtSBP_2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDBP_1)
        Me.GroupBox1.Controls.Add(Me.txtSBP_1)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox1.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox1.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(764, 489)
        Me.GroupBox1.TabIndex = 882
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการคัดกรองฯ"
        '
        'txtHbA1C
        '
        Me.txtHbA1C.Location = New System.Drawing.Point(186, 185)
        Me.txtHbA1C.MaxLength = 5
        Me.txtHbA1C.Name = "txtHbA1C"
        Me.txtHbA1C.Size = New System.Drawing.Size(86, 25)
        Me.txtHbA1C.TabIndex = 892
        Me.txtHbA1C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(277, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 17)
        Me.Label3.TabIndex = 894
        Me.Label3.Text = "มก/ดล (mg%)"
        '
        'cboBSTEST
        '
        Me.cboBSTEST.DropDownWidth = 316
        Me.cboBSTEST.FormattingEnabled = True
        Me.cboBSTEST.Location = New System.Drawing.Point(221, 155)
        Me.cboBSTEST.Name = "cboBSTEST"
        Me.cboBSTEST.Size = New System.Drawing.Size(384, 25)
        Me.cboBSTEST.TabIndex = 879
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(46, 158)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(135, 17)
        Me.Label39.TabIndex = 873
        Me.Label39.Text = "วิธีการตรวจน้ำตาลในเลือด"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(133, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 17)
        Me.Label4.TabIndex = 893
        Me.Label4.Text = "HbA1C"
        '
        'txtBSTEST
        '
        Me.txtBSTEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBSTEST.HidePromptOnLeave = True
        Me.txtBSTEST.Location = New System.Drawing.Point(187, 155)
        Me.txtBSTEST.Mask = "0"
        Me.txtBSTEST.Name = "txtBSTEST"
        Me.txtBSTEST.Size = New System.Drawing.Size(29, 25)
        Me.txtBSTEST.TabIndex = 13
        Me.txtBSTEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBSTEST.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtRisk
        '
        Me.txtRisk.Location = New System.Drawing.Point(186, 213)
        Me.txtRisk.Multiline = True
        Me.txtRisk.Name = "txtRisk"
        Me.txtRisk.Size = New System.Drawing.Size(464, 74)
        Me.txtRisk.TabIndex = 891
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 17)
        Me.Label2.TabIndex = 890
        Me.Label2.Text = "พฤติกรรมเสี่ยง"
        '
        'txtSuggest
        '
        Me.txtSuggest.Location = New System.Drawing.Point(186, 293)
        Me.txtSuggest.Multiline = True
        Me.txtSuggest.Name = "txtSuggest"
        Me.txtSuggest.Size = New System.Drawing.Size(464, 142)
        Me.txtSuggest.TabIndex = 888
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 293)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 17)
        Me.Label1.TabIndex = 887
        Me.Label1.Text = "การให้คำแนะนำ/กิจกรรม"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(283, 36)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker1.TabIndex = 886
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(187, 36)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 884
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(117, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 17)
        Me.Label12.TabIndex = 883
        Me.Label12.Text = "วันที่ติดตาม"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(186, 441)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(110, 25)
        Me.txtPROVIDER.TabIndex = 14
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(88, 444)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(93, 17)
        Me.Label10.TabIndex = 877
        Me.Label10.Text = "ผู้ติดตาม/ผู้บันทึก"
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(302, 441)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(302, 25)
        Me.cboPROVIDER.TabIndex = 875
        '
        'txtBSLEVEL
        '
        Me.txtBSLEVEL.Location = New System.Drawing.Point(187, 125)
        Me.txtBSLEVEL.MaxLength = 5
        Me.txtBSLEVEL.Name = "txtBSLEVEL"
        Me.txtBSLEVEL.Size = New System.Drawing.Size(86, 25)
        Me.txtBSLEVEL.TabIndex = 12
        Me.txtBSLEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(278, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 17)
        Me.Label8.TabIndex = 871
        Me.Label8.Text = "มก/ดล (mg%)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 17)
        Me.Label9.TabIndex = 870
        Me.Label9.Text = "ระดับน้ำตาลในเลือด"
        '
        'txtDBP_2
        '
        Me.txtDBP_2.Location = New System.Drawing.Point(611, 95)
        Me.txtDBP_2.MaxLength = 3
        Me.txtDBP_2.Name = "txtDBP_2"
        Me.txtDBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_2.TabIndex = 11
        Me.txtDBP_2.Text = "0"
        Me.txtDBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_2
        '
        Me.txtSBP_2.Location = New System.Drawing.Point(565, 95)
        Me.txtSBP_2.MaxLength = 3
        Me.txtSBP_2.Name = "txtSBP_2"
        Me.txtSBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_2.TabIndex = 10
        Me.txtSBP_2.Text = "0"
        Me.txtSBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(603, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 17)
        Me.Label5.TabIndex = 867
        Me.Label5.Text = "/"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(657, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 866
        Me.Label6.Text = "mmHg"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(449, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 17)
        Me.Label7.TabIndex = 865
        Me.Label7.Text = "ความดันเลือดครั้งที่ 2"
        '
        'txtDBP_1
        '
        Me.txtDBP_1.Location = New System.Drawing.Point(232, 95)
        Me.txtDBP_1.MaxLength = 3
        Me.txtDBP_1.Name = "txtDBP_1"
        Me.txtDBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_1.TabIndex = 9
        Me.txtDBP_1.Text = "0"
        Me.txtDBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP_1
        '
        Me.txtSBP_1.Location = New System.Drawing.Point(187, 95)
        Me.txtSBP_1.MaxLength = 3
        Me.txtSBP_1.Name = "txtSBP_1"
        Me.txtSBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_1.TabIndex = 8
        Me.txtSBP_1.Text = "0"
        Me.txtSBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(224, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 862
        Me.Label18.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(278, 99)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 861
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(71, 99)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(110, 17)
        Me.Label34.TabIndex = 860
        Me.Label34.Text = "ความดันเลือดครั้งที่ 1"
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Location = New System.Drawing.Point(565, 67)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 7
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(363, 67)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 6
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(187, 67)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 5
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(611, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 17)
        Me.Label16.TabIndex = 856
        Me.Label16.Text = "เซนติเมตร"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(500, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 855
        Me.Label17.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(409, 71)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 17)
        Me.Label26.TabIndex = 854
        Me.Label26.Text = "เซนติเมตร"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(317, 71)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 853
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(232, 71)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 852
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(136, 71)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 851
        Me.Label24.Text = "น้ำหนัก"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Red
        Me.CheckBox1.Location = New System.Drawing.Point(604, 516)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox1.TabIndex = 889
        Me.CheckBox1.Text = "ยกเลิก"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = Global.FenvaTro.My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(675, 507)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 36)
        Me.cmdSave.TabIndex = 889
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdSearchNCDSCREEN
        '
        Me.cmdSearchNCDSCREEN.Image = Global.FenvaTro.My.Resources.Resources.a_search
        Me.cmdSearchNCDSCREEN.Location = New System.Drawing.Point(308, 36)
        Me.cmdSearchNCDSCREEN.Name = "cmdSearchNCDSCREEN"
        Me.cmdSearchNCDSCREEN.Size = New System.Drawing.Size(32, 25)
        Me.cmdSearchNCDSCREEN.TabIndex = 895
        Me.cmdSearchNCDSCREEN.UseVisualStyleBackColor = True
        '
        'frmNcdscreenfu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 555)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmNcdscreenfu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการติดตาม กลุ่มเสี่ยง จากการคัดกรองเบาหวานความดัน"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboBSTEST As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBSTEST As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtBSLEVEL As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDBP_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDBP_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtWAIST_CM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtSuggest As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtRisk As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHbA1C As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSearchNCDSCREEN As System.Windows.Forms.Button
End Class
