<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdDDISCHARGE As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optSeeAll As System.Windows.Forms.RadioButton
    Friend WithEvents optSeeNon As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDrugDoseEdit As System.Windows.Forms.Button
    Friend WithEvents cmdRxHx As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugRoom))
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDDISCHARGE = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSeeAll = New System.Windows.Forms.RadioButton()
        Me.optSeeNon = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.lblDrugAllergy = New System.Windows.Forms.Label()
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.cboDrugDose = New System.Windows.Forms.ComboBox()
        Me.txtDrugAMOUNT = New System.Windows.Forms.TextBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.txtDrugPAY = New System.Windows.Forms.TextBox()
        Me.lblDrugPrice = New System.Windows.Forms.Label()
        Me.lblLot_NO = New System.Windows.Forms.Label()
        Me.lblWithdraw_No = New System.Windows.Forms.Label()
        Me.txtDrugRemark = New System.Windows.Forms.TextBox()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.cmdDrugDel = New System.Windows.Forms.Button()
        Me.cmdDrugDoseEdit = New System.Windows.Forms.Button()
        Me.cmdRxHx = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.txtSunDrugPrice = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrintDrug = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.cmdCutStock = New System.Windows.Forms.Button()
        Me.cmdClearStock = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Location = New System.Drawing.Point(104, 6)
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(102, 25)
        Me.txtDATE_SERV.TabIndex = 0
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'cmdDDISCHARGE
        '
        Me.cmdDDISCHARGE.Location = New System.Drawing.Point(210, 6)
        Me.cmdDDISCHARGE.Name = "cmdDDISCHARGE"
        Me.cmdDDISCHARGE.Size = New System.Drawing.Size(30, 25)
        Me.cmdDDISCHARGE.TabIndex = 1
        Me.cmdDDISCHARGE.Text = "..."
        Me.cmdDDISCHARGE.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 6)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker1.TabIndex = 2
        Me.DateTimePicker1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Location = New System.Drawing.Point(6, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(988, 59)
        Me.Panel1.TabIndex = 3
        '
        'optSeeAll
        '
        Me.optSeeAll.Location = New System.Drawing.Point(2, 2)
        Me.optSeeAll.Name = "optSeeAll"
        Me.optSeeAll.Size = New System.Drawing.Size(75, 22)
        Me.optSeeAll.TabIndex = 4
        Me.optSeeAll.Text = "ทั้งหมด"
        Me.optSeeAll.UseVisualStyleBackColor = True
        Me.optSeeAll.Checked = True
        '
        'optSeeNon
        '
        Me.optSeeNon.Location = New System.Drawing.Point(2, 2)
        Me.optSeeNon.Name = "optSeeNon"
        Me.optSeeNon.Size = New System.Drawing.Size(124, 22)
        Me.optSeeNon.TabIndex = 5
        Me.optSeeNon.Text = "ยังไม่ได้รับยา"
        Me.optSeeNon.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.Location = New System.Drawing.Point(2, 2)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(138, 22)
        Me.optService.TabIndex = 6
        Me.optService.Text = "ได้รับบริการแล้ว"
        Me.optService.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(6, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(976, 12)
        Me.Panel4.TabIndex = 7
        Me.Panel4.BackColor = System.Drawing.Color.LightGreen
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(230, 22)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "ได้รับยาแล้ว"
        Me.Label22.AutoSize = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 22)
        Me.Label3.TabIndex = 9
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 126)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 10
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(104, 310)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(136, 25)
        Me.txtHN.TabIndex = 11
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(344, 310)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(136, 25)
        Me.txtPID.TabIndex = 12
        '
        'txtCID
        '
        Me.txtCID.Location = New System.Drawing.Point(584, 310)
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(136, 25)
        Me.txtCID.TabIndex = 13
        Me.txtCID.Mask = "0000000000000"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(824, 310)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 25)
        Me.txtName.TabIndex = 14
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(104, 341)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(136, 25)
        Me.txtLName.TabIndex = 15
        '
        'txtSex
        '
        Me.txtSex.Location = New System.Drawing.Point(344, 341)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(136, 25)
        Me.txtSex.TabIndex = 16
        '
        'txtBIRTH
        '
        Me.txtBIRTH.Location = New System.Drawing.Point(584, 341)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(136, 25)
        Me.txtBIRTH.TabIndex = 17
        '
        'txtAGE
        '
        Me.txtAGE.Location = New System.Drawing.Point(824, 341)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(136, 25)
        Me.txtAGE.TabIndex = 18
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(104, 372)
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(136, 25)
        Me.txtWEIGHT.TabIndex = 19
        '
        'lblDrugAllergy
        '
        Me.lblDrugAllergy.Location = New System.Drawing.Point(246, 372)
        Me.lblDrugAllergy.Name = "lblDrugAllergy"
        Me.lblDrugAllergy.Size = New System.Drawing.Size(230, 22)
        Me.lblDrugAllergy.TabIndex = 20
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(486, 372)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(230, 22)
        Me.lblINTYPE_NEW.TabIndex = 21
        '
        'lblMAIN
        '
        Me.lblMAIN.Location = New System.Drawing.Point(726, 372)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(230, 22)
        Me.lblMAIN.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 403)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(150, 150)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(344, 403)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(136, 25)
        Me.txtDNAME.TabIndex = 24
        '
        'cboDrugDose
        '
        Me.cboDrugDose.Location = New System.Drawing.Point(584, 403)
        Me.cboDrugDose.Name = "cboDrugDose"
        Me.cboDrugDose.Size = New System.Drawing.Size(136, 25)
        Me.cboDrugDose.TabIndex = 25
        '
        'txtDrugAMOUNT
        '
        Me.txtDrugAMOUNT.Location = New System.Drawing.Point(824, 403)
        Me.txtDrugAMOUNT.Name = "txtDrugAMOUNT"
        Me.txtDrugAMOUNT.Size = New System.Drawing.Size(136, 25)
        Me.txtDrugAMOUNT.TabIndex = 26
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(964, 407)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(-2, 20)
        Me.lblUnit.TabIndex = 27
        '
        'txtDrugPAY
        '
        Me.txtDrugPAY.Location = New System.Drawing.Point(104, 557)
        Me.txtDrugPAY.Name = "txtDrugPAY"
        Me.txtDrugPAY.Size = New System.Drawing.Size(136, 25)
        Me.txtDrugPAY.TabIndex = 28
        '
        'lblDrugPrice
        '
        Me.lblDrugPrice.Location = New System.Drawing.Point(246, 557)
        Me.lblDrugPrice.Name = "lblDrugPrice"
        Me.lblDrugPrice.Size = New System.Drawing.Size(230, 22)
        Me.lblDrugPrice.TabIndex = 29
        '
        'lblLot_NO
        '
        Me.lblLot_NO.Location = New System.Drawing.Point(486, 557)
        Me.lblLot_NO.Name = "lblLot_NO"
        Me.lblLot_NO.Size = New System.Drawing.Size(230, 22)
        Me.lblLot_NO.TabIndex = 30
        '
        'lblWithdraw_No
        '
        Me.lblWithdraw_No.Location = New System.Drawing.Point(726, 557)
        Me.lblWithdraw_No.Name = "lblWithdraw_No"
        Me.lblWithdraw_No.Size = New System.Drawing.Size(230, 22)
        Me.lblWithdraw_No.TabIndex = 31
        '
        'txtDrugRemark
        '
        Me.txtDrugRemark.Location = New System.Drawing.Point(104, 588)
        Me.txtDrugRemark.Name = "txtDrugRemark"
        Me.txtDrugRemark.Size = New System.Drawing.Size(136, 25)
        Me.txtDrugRemark.TabIndex = 32
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Location = New System.Drawing.Point(246, 588)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(110, 27)
        Me.cmdDrugAdd.TabIndex = 33
        Me.cmdDrugAdd.Text = "เพิ่มยา"
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'cmdDrugDel
        '
        Me.cmdDrugDel.Location = New System.Drawing.Point(486, 588)
        Me.cmdDrugDel.Name = "cmdDrugDel"
        Me.cmdDrugDel.Size = New System.Drawing.Size(110, 27)
        Me.cmdDrugDel.TabIndex = 34
        Me.cmdDrugDel.Text = "ลบยา"
        Me.cmdDrugDel.UseVisualStyleBackColor = True
        '
        'cmdDrugDoseEdit
        '
        Me.cmdDrugDoseEdit.Location = New System.Drawing.Point(726, 588)
        Me.cmdDrugDoseEdit.Name = "cmdDrugDoseEdit"
        Me.cmdDrugDoseEdit.Size = New System.Drawing.Size(110, 27)
        Me.cmdDrugDoseEdit.TabIndex = 35
        Me.cmdDrugDoseEdit.Text = "แก้ไขวิธีใช้"
        Me.cmdDrugDoseEdit.UseVisualStyleBackColor = True
        '
        'cmdRxHx
        '
        Me.cmdRxHx.Location = New System.Drawing.Point(6, 619)
        Me.cmdRxHx.Name = "cmdRxHx"
        Me.cmdRxHx.Size = New System.Drawing.Size(110, 27)
        Me.cmdRxHx.TabIndex = 36
        Me.cmdRxHx.Text = "ประวัติการจ่ายยา"
        Me.cmdRxHx.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 650)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(988, 180)
        Me.ListView2.TabIndex = 37
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.CheckBoxes = True
        '
        'chkAll
        '
        Me.chkAll.Location = New System.Drawing.Point(6, 834)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(230, 24)
        Me.chkAll.TabIndex = 38
        Me.chkAll.Text = "เลือกทั้งหมด"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'txtSunDrugPrice
        '
        Me.txtSunDrugPrice.Location = New System.Drawing.Point(344, 834)
        Me.txtSunDrugPrice.Name = "txtSunDrugPrice"
        Me.txtSunDrugPrice.Size = New System.Drawing.Size(136, 25)
        Me.txtSunDrugPrice.TabIndex = 39
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(584, 834)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 25)
        Me.TextBox1.TabIndex = 40
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(726, 834)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 41
        Me.cmdSave.Text = "บันทึกจ่ายยา"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrintDrug
        '
        Me.cmdPrintDrug.Location = New System.Drawing.Point(6, 865)
        Me.cmdPrintDrug.Name = "cmdPrintDrug"
        Me.cmdPrintDrug.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintDrug.TabIndex = 42
        Me.cmdPrintDrug.Text = "พิมพ์ฉลากยา"
        Me.cmdPrintDrug.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(2, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(145, 22)
        Me.RadioButton1.TabIndex = 43
        Me.RadioButton1.Text = "ตัดสต๊อกตามรายการ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'cmdCutStock
        '
        Me.cmdCutStock.Location = New System.Drawing.Point(246, 865)
        Me.cmdCutStock.Name = "cmdCutStock"
        Me.cmdCutStock.Size = New System.Drawing.Size(110, 27)
        Me.cmdCutStock.TabIndex = 44
        Me.cmdCutStock.Text = "ตัดสต๊อก"
        Me.cmdCutStock.UseVisualStyleBackColor = True
        '
        'cmdClearStock
        '
        Me.cmdClearStock.Location = New System.Drawing.Point(486, 865)
        Me.cmdClearStock.Name = "cmdClearStock"
        Me.cmdClearStock.Size = New System.Drawing.Size(110, 27)
        Me.cmdClearStock.TabIndex = 45
        Me.cmdClearStock.Text = "คืนสต๊อก"
        Me.cmdClearStock.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(726, 865)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 27)
        Me.Button1.TabIndex = 46
        Me.Button1.Text = "เริ่ม"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(6, 896)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 27)
        Me.Button2.TabIndex = 47
        Me.Button2.Text = "หยุด"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(246, 896)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(110, 27)
        Me.Button17.TabIndex = 48
        Me.Button17.Text = "ปรับปรุง"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'ListView8
        '
        Me.ListView8.Location = New System.Drawing.Point(344, 430)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(700, 220)
        Me.ListView8.TabIndex = 49
        Me.ListView8.FullRowSelect = True
        Me.ListView8.GridLines = True
        Me.ListView8.HideSelection = False
        Me.ListView8.UseCompatibleStateImageBehavior = False
        Me.ListView8.View = System.Windows.Forms.View.Details
        Me.ListView8.BringToFront()
        Me.ListView8.Visible = False
        '
        'Timer1
        '
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButton1)
        Me.Panel5.Location = New System.Drawing.Point(486, 896)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(151, 26)
        Me.Panel5.TabIndex = 50
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optSeeAll)
        Me.Panel6.Location = New System.Drawing.Point(246, 22)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(81, 26)
        Me.Panel6.TabIndex = 51
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optSeeNon)
        Me.Panel7.Location = New System.Drawing.Point(486, 22)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(130, 26)
        Me.Panel7.TabIndex = 52
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optService)
        Me.Panel8.Location = New System.Drawing.Point(726, 22)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(144, 26)
        Me.Panel8.TabIndex = 53
        '
        'ImageList1
        '
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 54
        Me.Label9.AutoSize = True
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 314)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 55
        Me.Label13.AutoSize = True
        Me.Label13.Text = "HN"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(246, 314)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(96, 17)
        Me.Label61.TabIndex = 56
        Me.Label61.AutoSize = True
        Me.Label61.Text = "PID"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(486, 314)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 57
        Me.Label15.AutoSize = True
        Me.Label15.Text = "เลขประชาชน"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(726, 314)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 58
        Me.Label14.AutoSize = True
        Me.Label14.Text = "ชื่อ"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(6, 345)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(96, 17)
        Me.Label62.TabIndex = 59
        Me.Label62.AutoSize = True
        Me.Label62.Text = "นามสกุล"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(246, 345)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 60
        Me.Label63.AutoSize = True
        Me.Label63.Text = "เพศ"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(486, 345)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(96, 17)
        Me.Label64.TabIndex = 61
        Me.Label64.AutoSize = True
        Me.Label64.Text = "วันเกิด"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(726, 345)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(96, 17)
        Me.Label65.TabIndex = 62
        Me.Label65.AutoSize = True
        Me.Label65.Text = "อายุ"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(6, 376)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(96, 17)
        Me.Label66.TabIndex = 63
        Me.Label66.AutoSize = True
        Me.Label66.Text = "น้ำหนัก"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(246, 407)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(96, 17)
        Me.Label67.TabIndex = 64
        Me.Label67.AutoSize = True
        Me.Label67.Text = "ชื่อยา"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(486, 407)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(96, 17)
        Me.Label68.TabIndex = 65
        Me.Label68.AutoSize = True
        Me.Label68.Text = "วิธีใช้"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(726, 407)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(96, 17)
        Me.Label69.TabIndex = 66
        Me.Label69.AutoSize = True
        Me.Label69.Text = "จำนวน"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(6, 561)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(96, 17)
        Me.Label70.TabIndex = 67
        Me.Label70.AutoSize = True
        Me.Label70.Text = "จ่ายเพิ่ม"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(6, 592)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(96, 17)
        Me.Label71.TabIndex = 68
        Me.Label71.AutoSize = True
        Me.Label71.Text = "หมายเหตุ"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(246, 838)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(96, 17)
        Me.Label72.TabIndex = 69
        Me.Label72.AutoSize = True
        Me.Label72.Text = "รวมค่ายา"
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(486, 838)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(96, 17)
        Me.Label73.TabIndex = 70
        Me.Label73.AutoSize = True
        Me.Label73.Text = "ชำระจริง"
        '
        'frmDrugRoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.ListView8)
        Me.Controls.Add(Me.txtDATE_SERV)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdDDISCHARGE)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.txtHN)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtPID)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.txtCID)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtLName)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.txtSex)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.txtBIRTH)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.txtAGE)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.txtWEIGHT)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.lblDrugAllergy)
        Me.Controls.Add(Me.lblINTYPE_NEW)
        Me.Controls.Add(Me.lblMAIN)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtDNAME)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.cboDrugDose)
        Me.Controls.Add(Me.Label68)
        Me.Controls.Add(Me.txtDrugAMOUNT)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.txtDrugPAY)
        Me.Controls.Add(Me.Label70)
        Me.Controls.Add(Me.lblDrugPrice)
        Me.Controls.Add(Me.lblLot_NO)
        Me.Controls.Add(Me.lblWithdraw_No)
        Me.Controls.Add(Me.txtDrugRemark)
        Me.Controls.Add(Me.Label71)
        Me.Controls.Add(Me.cmdDrugAdd)
        Me.Controls.Add(Me.cmdDrugDel)
        Me.Controls.Add(Me.cmdDrugDoseEdit)
        Me.Controls.Add(Me.cmdRxHx)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.txtSunDrugPrice)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label73)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrintDrug)
        Me.Controls.Add(Me.cmdCutStock)
        Me.Controls.Add(Me.cmdClearStock)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDrugRoom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ห้องจ่ายยา"
        Me.KeyPreview = True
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
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
