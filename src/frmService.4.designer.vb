Partial Class frmService
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmService))
        Me.cmdPrintDrug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintDrug.Image = My.Resources.Resources.a_print
        Me.cmdPrintDrug.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintDrug.Location = New System.Drawing.Point(723, 173)
        Me.cmdPrintDrug.Name = "cmdPrintDrug"
        Me.cmdPrintDrug.Size = New System.Drawing.Size(107, 35)
        Me.cmdPrintDrug.TabIndex = 815
        Me.cmdPrintDrug.Text = " พิมพ์ฉลากยา"
        Me.cmdPrintDrug.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintDrug.UseVisualStyleBackColor = True
        '
        'cmdNewService
        '
        Me.cmdNewService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewService.BackColor = System.Drawing.Color.Transparent
        Me.cmdNewService.Image = My.Resources.Resources.a_next
        Me.cmdNewService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewService.Location = New System.Drawing.Point(723, 137)
        Me.cmdNewService.Name = "cmdNewService"
        Me.cmdNewService.Size = New System.Drawing.Size(107, 35)
        Me.cmdNewService.TabIndex = 813
        Me.cmdNewService.Text = "บริการต่อ F12"
        Me.cmdNewService.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNewService.UseVisualStyleBackColor = False
        '
        'cmdPrintMoney
        '
        Me.cmdPrintMoney.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintMoney.Image = My.Resources.Resources.a_print
        Me.cmdPrintMoney.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrintMoney.Location = New System.Drawing.Point(723, 209)
        Me.cmdPrintMoney.Name = "cmdPrintMoney"
        Me.cmdPrintMoney.Size = New System.Drawing.Size(107, 35)
        Me.cmdPrintMoney.TabIndex = 816
        Me.cmdPrintMoney.Text = " พิมพ์ใบรักษา"
        Me.cmdPrintMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintMoney.UseVisualStyleBackColor = True
        '
        'ListView13
        '
        Me.ListView13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView13.FullRowSelect = True
        Me.ListView13.Location = New System.Drawing.Point(10, 41)
        Me.ListView13.Name = "ListView13"
        Me.ListView13.Size = New System.Drawing.Size(707, 199)
        Me.ListView13.TabIndex = 748
        Me.ListView13.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
        Me.GroupBox1.Controls.Add(Me.picAlcohol)
        Me.GroupBox1.Controls.Add(Me.cmdFingerPrint)
        Me.GroupBox1.Controls.Add(Me.picSmoke)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.Label100)
        Me.GroupBox1.Controls.Add(Me.lblDeath)
        Me.GroupBox1.Controls.Add(Me.cmdResult)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.txtSex)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdSearhFromHome)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(868, 134)
        Me.GroupBox1.TabIndex = 662
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดผู้มารับบริการ"
        '
        'lblAddress
        '
        Me.lblAddress.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblAddress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblAddress.BackColor = System.Drawing.Color.Ivory
        Me.lblAddress.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(83, 103)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(532, 25)
        Me.lblAddress.TabIndex = 959
        '
        'picAlcohol
        '
        Me.picAlcohol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAlcohol.BackColor = System.Drawing.Color.LightPink
        Me.picAlcohol.Image = My.Resources.Resources.a_alcohol
        Me.picAlcohol.InitialImage = CType(resources.GetObject("picAlcohol.InitialImage"), System.Drawing.Image)
        Me.picAlcohol.Location = New System.Drawing.Point(831, 98)
        Me.picAlcohol.Name = "picAlcohol"
        Me.picAlcohol.Size = New System.Drawing.Size(30, 30)
        Me.picAlcohol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAlcohol.TabIndex = 957
        Me.picAlcohol.TabStop = False
        '
        'cmdFingerPrint
        '
        Me.cmdFingerPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFingerPrint.Image = My.Resources.Resources.a_finger3
        Me.cmdFingerPrint.Location = New System.Drawing.Point(709, 72)
        Me.cmdFingerPrint.Name = "cmdFingerPrint"
        Me.cmdFingerPrint.Size = New System.Drawing.Size(49, 29)
        Me.cmdFingerPrint.TabIndex = 956
        Me.cmdFingerPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFingerPrint, "ลายนิ้วมือ")
        Me.cmdFingerPrint.UseVisualStyleBackColor = True
        '
        'picSmoke
        '
        Me.picSmoke.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSmoke.BackColor = System.Drawing.Color.LightPink
        Me.picSmoke.Image = My.Resources.Resources.a_smoke
        Me.picSmoke.InitialImage = CType(resources.GetObject("picSmoke.InitialImage"), System.Drawing.Image)
        Me.picSmoke.Location = New System.Drawing.Point(768, 98)
        Me.picSmoke.Name = "picSmoke"
        Me.picSmoke.Size = New System.Drawing.Size(30, 30)
        Me.picSmoke.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSmoke.TabIndex = 958
        Me.picSmoke.TabStop = False
        '
        'Button14
        '
        Me.Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14.Image = My.Resources.Resources.a_news2
        Me.Button14.Location = New System.Drawing.Point(709, 101)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(49, 29)
        Me.Button14.TabIndex = 955
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button14, "ระบบเรียกเข้ารับบริการ")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(45, 106)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(30, 17)
        Me.Label100.TabIndex = 954
        Me.Label100.Text = "ที่อยู่"
        '
        'lblDeath
        '
        Me.lblDeath.BackColor = System.Drawing.Color.Black
        Me.lblDeath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDeath.ForeColor = System.Drawing.Color.White
        Me.lblDeath.Location = New System.Drawing.Point(212, 22)
        Me.lblDeath.Name = "lblDeath"
        Me.lblDeath.Size = New System.Drawing.Size(150, 24)
        Me.lblDeath.TabIndex = 953
        Me.lblDeath.Text = "เสียชีวิต/จำหน่ายแล้ว"
        Me.lblDeath.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdResult
        '
        Me.cmdResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResult.Image = My.Resources.Resources.a_smart_card2
        Me.cmdResult.Location = New System.Drawing.Point(709, 43)
        Me.cmdResult.Name = "cmdResult"
        Me.cmdResult.Size = New System.Drawing.Size(49, 29)
        Me.cmdResult.TabIndex = 886
        Me.cmdResult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdResult, "Smart Card")
        Me.cmdResult.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(221, 26)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 17)
        Me.Label44.TabIndex = 687
        Me.Label44.Text = "Label23"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.BackColor = System.Drawing.Color.Ivory
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(487, 76)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.BackColor = System.Drawing.Color.Ivory
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(296, 76)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.BackColor = System.Drawing.Color.Ivory
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(83, 76)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(455, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(221, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(48, 79)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(709, 14)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(49, 29)
        Me.cmdSearhFromHome.TabIndex = 665
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdSearhFromHome, "ค้นหาข้อมูลจากบ้าน")
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(767, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(95, 116)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 620
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(15, 138)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(124, 21)
        Me.CheckBox1.TabIndex = 688
        Me.CheckBox1.Text = "Lock วันที่รับบริการ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.cmdComServ)
        Me.Panel1.Controls.Add(Me.cmdRehab)
        Me.Panel1.Controls.Add(Me.cmdChecklist)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cmdDataError)
        Me.Panel1.Controls.Add(Me.cmdSpecialPP)
        Me.Panel1.Controls.Add(Me.cmdDental)
        Me.Panel1.Controls.Add(Me.cmdChronicFU)
        Me.Panel1.Controls.Add(Me.cmdNCDSCREEN)
        Me.Panel1.Controls.Add(Me.cmdSurveillance)
        Me.Panel1.Controls.Add(Me.cmdPostnatal)
        Me.Panel1.Controls.Add(Me.cmdDetail)
        Me.Panel1.Controls.Add(Me.cmdNutrition)
        Me.Panel1.Controls.Add(Me.cmdService)
        Me.Panel1.Controls.Add(Me.cmdAnc)
        Me.Panel1.Controls.Add(Me.cmdFP)
        Me.Panel1.Controls.Add(Me.cmdEPI)
        Me.Panel1.Controls.Add(Me.cmdSearchAppoint)
        Me.Panel1.Controls.Add(Me.cmdServiceQueue)
        Me.Panel1.Location = New System.Drawing.Point(887, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(132, 712)
        Me.Panel1.TabIndex = 664
        '
        'cmdComServ
        '
        Me.cmdComServ.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdComServ.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdComServ.Image = My.Resources.Resources.a_health_case
        Me.cmdComServ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComServ.Location = New System.Drawing.Point(3, 590)
        Me.cmdComServ.Name = "cmdComServ"
        Me.cmdComServ.Size = New System.Drawing.Size(123, 30)
        Me.cmdComServ.TabIndex = 803
        Me.cmdComServ.Text = " COMM. SERV."
        Me.cmdComServ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComServ.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComServ.UseVisualStyleBackColor = True
        '
        'cmdRehab
        '
        Me.cmdRehab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRehab.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdRehab.Image = My.Resources.Resources.a_physical
        Me.cmdRehab.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRehab.Location = New System.Drawing.Point(3, 680)
        Me.cmdRehab.Name = "cmdRehab"
        Me.cmdRehab.Size = New System.Drawing.Size(123, 30)
        Me.cmdRehab.TabIndex = 795
        Me.cmdRehab.Text = "    REHAB"
        Me.cmdRehab.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRehab.UseVisualStyleBackColor = True
        '
        'cmdChecklist
        '
        Me.cmdChecklist.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdChecklist.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdChecklist.Image = My.Resources.Resources.a_check4
        Me.cmdChecklist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChecklist.Location = New System.Drawing.Point(3, 650)
        Me.cmdChecklist.Name = "cmdChecklist"
        Me.cmdChecklist.Size = New System.Drawing.Size(123, 30)
        Me.cmdChecklist.TabIndex = 802
        Me.cmdChecklist.Text = "ICF, FUNCTION"
        Me.cmdChecklist.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdChecklist, "ICF, FUNCTIONAL")
        Me.cmdChecklist.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_find
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(3, 99)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 30)
        Me.Button1.TabIndex = 801
        Me.Button1.Text = "  ค้นข้อมูลบริการ"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(3, 163)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(123, 30)
        Me.cmdDataError.TabIndex = 800
        Me.cmdDataError.Text = "    ข้อมูล Error"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSpecialPP
        '
        Me.cmdSpecialPP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpecialPP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSpecialPP.Image = My.Resources.Resources.a_special
        Me.cmdSpecialPP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpecialPP.Location = New System.Drawing.Point(3, 620)
        Me.cmdSpecialPP.Name = "cmdSpecialPP"
        Me.cmdSpecialPP.Size = New System.Drawing.Size(123, 30)
        Me.cmdSpecialPP.TabIndex = 701
        Me.cmdSpecialPP.Text = "   SPECIALPP"
        Me.cmdSpecialPP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpecialPP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSpecialPP.UseVisualStyleBackColor = True
        '
        'cmdDental
        '
        Me.cmdDental.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDental.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDental.Image = My.Resources.Resources.a_tooth
        Me.cmdDental.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDental.Location = New System.Drawing.Point(3, 560)
        Me.cmdDental.Name = "cmdDental"
        Me.cmdDental.Size = New System.Drawing.Size(123, 30)
        Me.cmdDental.TabIndex = 700
        Me.cmdDental.Text = "     DENTAL"
        Me.cmdDental.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDental, "DENTAL (Ctrl + D)")
        Me.cmdDental.UseVisualStyleBackColor = True
        '
        'cmdChronicFU
        '
        Me.cmdChronicFU.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdChronicFU.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdChronicFU.Image = My.Resources.Resources.a_health1
        Me.cmdChronicFU.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChronicFU.Location = New System.Drawing.Point(3, 530)
        Me.cmdChronicFU.Name = "cmdChronicFU"
        Me.cmdChronicFU.Size = New System.Drawing.Size(123, 30)
        Me.cmdChronicFU.TabIndex = 699
        Me.cmdChronicFU.Text = "  CHRONICFU"
        Me.cmdChronicFU.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdChronicFU, "CHRONICFU (Ctrl + H)")
        Me.cmdChronicFU.UseVisualStyleBackColor = True
        '
        'cmdNCDSCREEN
        '
        Me.cmdNCDSCREEN.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNCDSCREEN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdNCDSCREEN.Image = My.Resources.Resources.a_screen
        Me.cmdNCDSCREEN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNCDSCREEN.Location = New System.Drawing.Point(3, 500)
        Me.cmdNCDSCREEN.Name = "cmdNCDSCREEN"
        Me.cmdNCDSCREEN.Size = New System.Drawing.Size(123, 30)
        Me.cmdNCDSCREEN.TabIndex = 698
        Me.cmdNCDSCREEN.Text = "  NCDSCREEN"
        Me.cmdNCDSCREEN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdNCDSCREEN, "NCDSCREEN (Ctrl + G)")
        Me.cmdNCDSCREEN.UseVisualStyleBackColor = True
        '
        'cmdSurveillance
        '
        Me.cmdSurveillance.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSurveillance.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSurveillance.Image = My.Resources.Resources.a_infect
        Me.cmdSurveillance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSurveillance.Location = New System.Drawing.Point(3, 470)
        Me.cmdSurveillance.Name = "cmdSurveillance"
        Me.cmdSurveillance.Size = New System.Drawing.Size(123, 30)
        Me.cmdSurveillance.TabIndex = 697
        Me.cmdSurveillance.Text = "SURVEILLANCE"
        Me.cmdSurveillance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdSurveillance, "SURVEILLANCE (Ctrl + R)")
        Me.cmdSurveillance.UseVisualStyleBackColor = True
        '
        'cmdPostnatal
        '
        Me.cmdPostnatal.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPostnatal.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPostnatal.Image = My.Resources.Resources.a_baby1
        Me.cmdPostnatal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPostnatal.Location = New System.Drawing.Point(3, 410)
        Me.cmdPostnatal.Name = "cmdPostnatal"
        Me.cmdPostnatal.Size = New System.Drawing.Size(123, 30)
        Me.cmdPostnatal.TabIndex = 696
        Me.cmdPostnatal.Text = "  POSTNATAL"
        Me.cmdPostnatal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPostnatal, "POSTNATAL, NEWBORN, NEWBORNCARE (Ctrl + W)")
        Me.cmdPostnatal.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(3, 131)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 30)
        Me.cmdDetail.TabIndex = 530
        Me.cmdDetail.Text = "   ข้อมูลบุคคล"
        Me.cmdDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdDetail, "รายละเอียดบุคคล")
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'cmdNutrition
        '
        Me.cmdNutrition.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNutrition.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdNutrition.Image = My.Resources.Resources.a_weight
        Me.cmdNutrition.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNutrition.Location = New System.Drawing.Point(3, 440)
        Me.cmdNutrition.Name = "cmdNutrition"
        Me.cmdNutrition.Size = New System.Drawing.Size(123, 30)
        Me.cmdNutrition.TabIndex = 695
        Me.cmdNutrition.Text = "   NUTRITION"
        Me.cmdNutrition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdNutrition, "NUTRITION (Ctrl + N)")
        Me.cmdNutrition.UseVisualStyleBackColor = True
        '
        'cmdService
        '
        Me.cmdService.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdService.Image = My.Resources.Resources.a_opd2
        Me.cmdService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdService.Location = New System.Drawing.Point(3, 3)
        Me.cmdService.Name = "cmdService"
        Me.cmdService.Size = New System.Drawing.Size(123, 30)
        Me.cmdService.TabIndex = 531
        Me.cmdService.Text = "  รับบริการ [F1]"
        Me.cmdService.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdService.UseVisualStyleBackColor = True
        '
        'cmdAnc
        '
        Me.cmdAnc.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAnc.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAnc.Image = My.Resources.Resources.a_pregnant
        Me.cmdAnc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAnc.Location = New System.Drawing.Point(3, 380)
        Me.cmdAnc.Name = "cmdAnc"
        Me.cmdAnc.Size = New System.Drawing.Size(123, 30)
        Me.cmdAnc.TabIndex = 694
        Me.cmdAnc.Text = "     ANC "
        Me.cmdAnc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdAnc, "PRENATAL, ANC, LABOR (Ctrl + Q)")
        Me.cmdAnc.UseVisualStyleBackColor = True
        '
        'cmdFP
        '
        Me.cmdFP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdFP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdFP.Image = My.Resources.Resources.a_family2
        Me.cmdFP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFP.Location = New System.Drawing.Point(66, 350)
        Me.cmdFP.Name = "cmdFP"
        Me.cmdFP.Size = New System.Drawing.Size(60, 30)
        Me.cmdFP.TabIndex = 693
        Me.cmdFP.Text = " FP "
        Me.cmdFP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFP, "FP (Ctrl + F)")
        Me.cmdFP.UseVisualStyleBackColor = True
        '
        'cmdEPI
        '
        Me.cmdEPI.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEPI.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdEPI.Image = My.Resources.Resources.a_syring
        Me.cmdEPI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEPI.Location = New System.Drawing.Point(3, 350)
        Me.cmdEPI.Name = "cmdEPI"
        Me.cmdEPI.Size = New System.Drawing.Size(60, 30)
        Me.cmdEPI.TabIndex = 692
        Me.cmdEPI.Text = "EPI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdEPI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdEPI, "EPI (Ctrl + E)")
        Me.cmdEPI.UseVisualStyleBackColor = True
        '
        'cmdSearchAppoint
        '
        Me.cmdSearchAppoint.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearchAppoint.Image = My.Resources.Resources.a_calendar
        Me.cmdSearchAppoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearchAppoint.Location = New System.Drawing.Point(3, 35)
        Me.cmdSearchAppoint.Name = "cmdSearchAppoint"
        Me.cmdSearchAppoint.Size = New System.Drawing.Size(123, 30)
        Me.cmdSearchAppoint.TabIndex = 691
        Me.cmdSearchAppoint.Text = "   ค้นนัดหมาย "
        Me.cmdSearchAppoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearchAppoint.UseVisualStyleBackColor = True
        '
        'cmdServiceQueue
        '
        Me.cmdServiceQueue.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdServiceQueue.Image = My.Resources.Resources.a_person_dup
        Me.cmdServiceQueue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServiceQueue.Location = New System.Drawing.Point(3, 67)
        Me.cmdServiceQueue.Name = "cmdServiceQueue"
        Me.cmdServiceQueue.Size = New System.Drawing.Size(123, 30)
        Me.cmdServiceQueue.TabIndex = 690
        Me.cmdServiceQueue.Text = "   ค้นหาจากคิว"
        Me.cmdServiceQueue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdServiceQueue.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 17)
        Me.Label2.TabIndex = 666
        Me.Label2.Text = "สิทธิการรักษา"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 17)
        Me.Label4.TabIndex = 667
        Me.Label4.Text = "สิทธิย่อย"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 163)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 670
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'txtCLINIC
        '
        Me.txtCLINIC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCLINIC.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCLINIC.HidePromptOnLeave = True
        Me.txtCLINIC.Location = New System.Drawing.Point(95, 209)
        Me.txtCLINIC.Mask = "00000"
        Me.txtCLINIC.Name = "txtCLINIC"
        Me.txtCLINIC.Size = New System.Drawing.Size(46, 25)
        Me.txtCLINIC.TabIndex = 687
        Me.txtCLINIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCLINIC.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtCLINIC, "อุณหภูมิแรกรับ (เซลเซียส) จุดทศนิยม 1 ตำแหน่ง")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(228, 162)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 17)
        Me.Label8.TabIndex = 671
        Me.Label8.Text = "เวลารับบริการ"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(95, 159)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 672
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'txtTIME_SERV
        '
        Me.txtTIME_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTIME_SERV.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTIME_SERV.Location = New System.Drawing.Point(310, 159)
        Me.txtTIME_SERV.Mask = "00:00:00"
        Me.txtTIME_SERV.Name = "txtTIME_SERV"
        Me.txtTIME_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtTIME_SERV.TabIndex = 675
        Me.txtTIME_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTIME_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(15, 79)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 678
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(15, 60)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 676
        Me.Label61.Text = "สถานพยาบาลหลัก"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(15, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(54, 17)
        Me.Label7.TabIndex = 679
        Me.Label7.Text = "เลขที่บัตร"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblINSID)
        Me.GroupBox3.Controls.Add(Me.lblEXPIREDATE)
        Me.GroupBox3.Controls.Add(Me.lblModel)
        Me.GroupBox3.Controls.Add(Me.Label103)
        Me.GroupBox3.Controls.Add(Me.STATUS_NHSO)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.cmdRight)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_OLD)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_NEW)
        Me.GroupBox3.Controls.Add(Me.lblSUB)
        Me.GroupBox3.Controls.Add(Me.lblMAIN)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(420, 138)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(460, 121)
        Me.GroupBox3.TabIndex = 680
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ข้อมูลสิทธิการรักษา"
        '
        'lblINSID
        '
        Me.lblINSID.AutoSize = True
        Me.lblINSID.ForeColor = System.Drawing.Color.Blue
        Me.lblINSID.Location = New System.Drawing.Point(72, 99)
        Me.lblINSID.Name = "lblINSID"
        Me.lblINSID.Size = New System.Drawing.Size(53, 17)
        Me.lblINSID.TabIndex = 680
        Me.lblINSID.Text = "Label23"
        '
        'lblEXPIREDATE
        '
        Me.lblEXPIREDATE.AutoSize = True
        Me.lblEXPIREDATE.ForeColor = System.Drawing.Color.Blue
        Me.lblEXPIREDATE.Location = New System.Drawing.Point(254, 99)
        Me.lblEXPIREDATE.Name = "lblEXPIREDATE"
        Me.lblEXPIREDATE.Size = New System.Drawing.Size(53, 17)
        Me.lblEXPIREDATE.TabIndex = 686
        Me.lblEXPIREDATE.Text = "Label23"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.ForeColor = System.Drawing.Color.Blue
        Me.lblModel.Location = New System.Drawing.Point(389, 99)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(15, 17)
        Me.lblModel.TabIndex = 889
        Me.lblModel.Text = "2"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
    End Sub
End Class
