<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPI))
        Me.ListView14 = New System.Windows.Forms.ListView()
        Me.txtOPER = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHI = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.PanelPingpong = New System.Windows.Forms.Panel()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtRR = New System.Windows.Forms.TextBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.txtBTEMP = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAllergy = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExam = New System.Windows.Forms.Button()
        Me.PanelPingpong.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView14
        '
        Me.ListView14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView14.FullRowSelect = True
        Me.ListView14.Location = New System.Drawing.Point(162, 37)
        Me.ListView14.Name = "ListView14"
        Me.ListView14.Size = New System.Drawing.Size(645, 235)
        Me.ListView14.TabIndex = 998
        Me.ListView14.UseCompatibleStateImageBehavior = False
        Me.ListView14.Visible = False
        '
        'txtOPER
        '
        Me.txtOPER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOPER.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtOPER.Location = New System.Drawing.Point(162, 247)
        Me.txtOPER.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOPER.Multiline = True
        Me.txtOPER.Name = "txtOPER"
        Me.txtOPER.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOPER.Size = New System.Drawing.Size(645, 103)
        Me.txtOPER.TabIndex = 991
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 251)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 17)
        Me.Label2.TabIndex = 997
        Me.Label2.Text = "ประวัติการผ่าตัด"
        '
        'txtHI
        '
        Me.txtHI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHI.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtHI.Location = New System.Drawing.Point(162, 131)
        Me.txtHI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHI.Multiline = True
        Me.txtHI.Name = "txtHI"
        Me.txtHI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHI.Size = New System.Drawing.Size(645, 108)
        Me.txtHI.TabIndex = 990
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 17)
        Me.Label1.TabIndex = 996
        Me.Label1.Text = "ประวัติการเจ็บป่วยในอดีต"
        '
        'txtPI
        '
        Me.txtPI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPI.Location = New System.Drawing.Point(162, 52)
        Me.txtPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPI.Multiline = True
        Me.txtPI.Name = "txtPI"
        Me.txtPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPI.Size = New System.Drawing.Size(645, 71)
        Me.txtPI.TabIndex = 989
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(53, 55)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(104, 17)
        Me.Label89.TabIndex = 995
        Me.Label89.Text = "การเจ็บป่วยปัจจุบัน "
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(162, 15)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(645, 25)
        Me.txtCHIEFCOMP.TabIndex = 988
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(86, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 992
        Me.Label13.Text = "อาการสำคัญ"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(623, 454)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 1028
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(531, 420)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(87, 26)
        Me.PanelPingpong.TabIndex = 1027
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(7, 4)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 17)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtDBP2)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.txtSBP2)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.Label91)
        Me.Panel2.Location = New System.Drawing.Point(417, 478)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(292, 30)
        Me.Panel2.TabIndex = 1026
        '
        'txtDBP2
        '
        Me.txtDBP2.BackColor = System.Drawing.Color.Yellow
        Me.txtDBP2.Location = New System.Drawing.Point(161, 5)
        Me.txtDBP2.MaxLength = 3
        Me.txtDBP2.Name = "txtDBP2"
        Me.txtDBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP2.TabIndex = 709
        Me.txtDBP2.Text = "0"
        Me.txtDBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(26, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(84, 17)
        Me.Label93.TabIndex = 888
        Me.Label93.Text = "ความดันเลือด 2"
        '
        'txtSBP2
        '
        Me.txtSBP2.BackColor = System.Drawing.Color.Yellow
        Me.txtSBP2.Location = New System.Drawing.Point(114, 5)
        Me.txtSBP2.MaxLength = 3
        Me.txtSBP2.Name = "txtSBP2"
        Me.txtSBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP2.TabIndex = 708
        Me.txtSBP2.Text = "0"
        Me.txtSBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(204, 8)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(47, 17)
        Me.Label92.TabIndex = 889
        Me.Label92.Text = "mmHg"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(153, 8)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(13, 17)
        Me.Label91.TabIndex = 890
        Me.Label91.Text = "/"
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(531, 482)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 25)
        Me.txtHEADCIRCUM.TabIndex = 1025
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.BackColor = System.Drawing.Color.Yellow
        Me.txtWAIST_CM.Location = New System.Drawing.Point(342, 482)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 1024
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.BackColor = System.Drawing.Color.Yellow
        Me.txtHEIGHT.Location = New System.Drawing.Point(162, 482)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 1023
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.BackColor = System.Drawing.Color.Yellow
        Me.txtWEIGHT.Location = New System.Drawing.Point(531, 451)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 1022
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRR
        '
        Me.txtRR.BackColor = System.Drawing.Color.Yellow
        Me.txtRR.Location = New System.Drawing.Point(342, 451)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 25)
        Me.txtRR.TabIndex = 1021
        Me.txtRR.Text = "0"
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.BackColor = System.Drawing.Color.Yellow
        Me.txtPR.Location = New System.Drawing.Point(162, 451)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 25)
        Me.txtPR.TabIndex = 1020
        Me.txtPR.Text = "0"
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDBP
        '
        Me.txtDBP.BackColor = System.Drawing.Color.Yellow
        Me.txtDBP.Location = New System.Drawing.Point(391, 422)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 1019
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.BackColor = System.Drawing.Color.Yellow
        Me.txtSBP.Location = New System.Drawing.Point(342, 422)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP.TabIndex = 1018
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTEMP
        '
        Me.txtBTEMP.BackColor = System.Drawing.Color.Yellow
        Me.txtBTEMP.Location = New System.Drawing.Point(162, 422)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 25)
        Me.txtBTEMP.TabIndex = 1017
        Me.txtBTEMP.Text = "0.0"
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(583, 485)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(25, 17)
        Me.Label28.TabIndex = 1016
        Me.Label28.Text = "cm"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(448, 485)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 17)
        Me.Label29.TabIndex = 1015
        Me.Label29.Text = "เส้นรอบศีรษะ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(389, 485)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 17)
        Me.Label8.TabIndex = 1014
        Me.Label8.Text = "cm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(271, 485)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 17)
        Me.Label9.TabIndex = 1013
        Me.Label9.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(208, 485)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 1012
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(116, 485)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 1011
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(577, 454)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 1010
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(482, 454)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 1009
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(391, 454)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 1008
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(294, 454)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 1007
        Me.Label22.Text = "หายใจ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(207, 454)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 17)
        Me.Label19.TabIndex = 1006
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(119, 454)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 17)
        Me.Label20.TabIndex = 1005
        Me.Label20.Text = "ชีพจร"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(381, 425)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 1004
        Me.Label18.Text = "/"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(433, 425)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 17)
        Me.Label16.TabIndex = 1003
        Me.Label16.Text = "mmHg"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(249, 425)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 17)
        Me.Label17.TabIndex = 1002
        Me.Label17.Text = "ความดันเลือด 1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(208, 425)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 17)
        Me.Label15.TabIndex = 1001
        Me.Label15.Text = "C"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(107, 425)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 17)
        Me.Label14.TabIndex = 1000
        Me.Label14.Text = "อุณหภูมิ"
        '
        'txtAllergy
        '
        Me.txtAllergy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAllergy.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtAllergy.ForeColor = System.Drawing.Color.Red
        Me.txtAllergy.Location = New System.Drawing.Point(162, 358)
        Me.txtAllergy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllergy.Multiline = True
        Me.txtAllergy.Name = "txtAllergy"
        Me.txtAllergy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAllergy.Size = New System.Drawing.Size(518, 55)
        Me.txtAllergy.TabIndex = 1029
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(85, 361)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 17)
        Me.Label3.TabIndex = 1030
        Me.Label3.Text = "ประวัติการแพ้"
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.a_drugallergy
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(686, 358)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 35)
        Me.Button1.TabIndex = 1031
        Me.Button1.Text = "บันทึกการแพ้ยา"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(162, 513)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(123, 35)
        Me.cmdSave.TabIndex = 999
        Me.cmdSave.Text = "    บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExam
        '
        Me.cmdExam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExam.Image = My.Resources.Resources.a_opd2
        Me.cmdExam.Location = New System.Drawing.Point(686, 479)
        Me.cmdExam.Name = "cmdExam"
        Me.cmdExam.Size = New System.Drawing.Size(123, 30)
        Me.cmdExam.TabIndex = 1032
        Me.cmdExam.Text = "การตรวจร่างกาย"
        Me.cmdExam.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExam.UseVisualStyleBackColor = True
        '
        'frmPI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(835, 553)
        Me.Controls.Add(Me.cmdExam)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAllergy)
        Me.Controls.Add(Me.Label94)
        Me.Controls.Add(Me.PanelPingpong)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtHEADCIRCUM)
        Me.Controls.Add(Me.txtWAIST_CM)
        Me.Controls.Add(Me.txtHEIGHT)
        Me.Controls.Add(Me.txtWEIGHT)
        Me.Controls.Add(Me.txtRR)
        Me.Controls.Add(Me.txtPR)
        Me.Controls.Add(Me.txtDBP)
        Me.Controls.Add(Me.txtSBP)
        Me.Controls.Add(Me.txtBTEMP)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ListView14)
        Me.Controls.Add(Me.txtOPER)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtHI)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPI)
        Me.Controls.Add(Me.Label89)
        Me.Controls.Add(Me.txtCHIEFCOMP)
        Me.Controls.Add(Me.Label13)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmPI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลอาการสำคัญ ประวัติการเจ็บป่วย"
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView14 As System.Windows.Forms.ListView
    Friend WithEvents txtOPER As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHI As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPI As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtCHIEFCOMP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents PanelPingpong As System.Windows.Forms.Panel
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtSBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents txtWAIST_CM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtRR As System.Windows.Forms.TextBox
    Friend WithEvents txtPR As System.Windows.Forms.TextBox
    Friend WithEvents txtDBP As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP As System.Windows.Forms.TextBox
    Friend WithEvents txtBTEMP As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAllergy As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdExam As System.Windows.Forms.Button
End Class
