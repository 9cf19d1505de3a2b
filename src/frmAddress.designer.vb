<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddress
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddress))
        Me.optADDRESSTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optADDRESSTYPE1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEMAIL = New System.Windows.Forms.TextBox()
        Me.cboHOUSETYPE = New System.Windows.Forms.ComboBox()
        Me.txtHOUSETYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtMOBILE = New System.Windows.Forms.MaskedTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTELEPHONE = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtHOUSE_ID = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtADDRESSTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtHOUSE = New System.Windows.Forms.TextBox()
        Me.cboCHANGWAT = New System.Windows.Forms.ComboBox()
        Me.txtCHANGWAT = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtROOMNO = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboAMPHUR = New System.Windows.Forms.ComboBox()
        Me.txtCONDO = New System.Windows.Forms.TextBox()
        Me.txtAMPUR = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSOISUB = New System.Windows.Forms.TextBox()
        Me.cboTAMBON = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTAMBON = New System.Windows.Forms.MaskedTextBox()
        Me.txtSOIMAIN = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtVILLAGE = New System.Windows.Forms.MaskedTextBox()
        Me.txtROAD = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblVILLANAME = New System.Windows.Forms.Label()
        Me.txtVILLANAME = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtHOUSE_ID2 = New System.Windows.Forms.MaskedTextBox()
        Me.txtVILLANAME2 = New System.Windows.Forms.TextBox()
        Me.txtROOMNO2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboHOUSETYPE2 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtROAD2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtHOUSETYPE2 = New System.Windows.Forms.MaskedTextBox()
        Me.cboAMPHUR2 = New System.Windows.Forms.ComboBox()
        Me.txtVILLAGE2 = New System.Windows.Forms.MaskedTextBox()
        Me.txtCHANGWAT2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCONDO2 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboCHANGWAT2 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtAMPUR2 = New System.Windows.Forms.MaskedTextBox()
        Me.txtSOIMAIN2 = New System.Windows.Forms.TextBox()
        Me.txtHOUSE2 = New System.Windows.Forms.TextBox()
        Me.txtTAMBON2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboTAMBON2 = New System.Windows.Forms.ComboBox()
        Me.txtSOISUB2 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'optADDRESSTYPE2
        '
        Me.optADDRESSTYPE2.AutoSize = True
        Me.optADDRESSTYPE2.Checked = True
        Me.optADDRESSTYPE2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optADDRESSTYPE2.Location = New System.Drawing.Point(504, 439)
        Me.optADDRESSTYPE2.Name = "optADDRESSTYPE2"
        Me.optADDRESSTYPE2.Size = New System.Drawing.Size(118, 21)
        Me.optADDRESSTYPE2.TabIndex = 651
        Me.optADDRESSTYPE2.TabStop = True
        Me.optADDRESSTYPE2.Text = "2 = ที่อยู่ที่ติดต่อได้"
        Me.optADDRESSTYPE2.UseVisualStyleBackColor = True
        Me.optADDRESSTYPE2.Visible = False
        '
        'optADDRESSTYPE1
        '
        Me.optADDRESSTYPE1.AutoSize = True
        Me.optADDRESSTYPE1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optADDRESSTYPE1.Location = New System.Drawing.Point(504, 415)
        Me.optADDRESSTYPE1.Name = "optADDRESSTYPE1"
        Me.optADDRESSTYPE1.Size = New System.Drawing.Size(150, 21)
        Me.optADDRESSTYPE1.TabIndex = 652
        Me.optADDRESSTYPE1.Text = "1 = ที่อยู่ตามทะเบียนบ้าน"
        Me.optADDRESSTYPE1.UseVisualStyleBackColor = True
        Me.optADDRESSTYPE1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(153, 481)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 17)
        Me.Label2.TabIndex = 562
        Me.Label2.Text = "อีเมลล์"
        '
        'txtEMAIL
        '
        Me.txtEMAIL.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEMAIL.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEMAIL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtEMAIL.Location = New System.Drawing.Point(200, 478)
        Me.txtEMAIL.Name = "txtEMAIL"
        Me.txtEMAIL.Size = New System.Drawing.Size(296, 25)
        Me.txtEMAIL.TabIndex = 17
        '
        'cboHOUSETYPE
        '
        Me.cboHOUSETYPE.FormattingEnabled = True
        Me.cboHOUSETYPE.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboHOUSETYPE.Location = New System.Drawing.Point(217, 150)
        Me.cboHOUSETYPE.Name = "cboHOUSETYPE"
        Me.cboHOUSETYPE.Size = New System.Drawing.Size(234, 25)
        Me.cboHOUSETYPE.TabIndex = 536
        '
        'txtHOUSETYPE
        '
        Me.txtHOUSETYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOUSETYPE.HidePromptOnLeave = True
        Me.txtHOUSETYPE.Location = New System.Drawing.Point(180, 150)
        Me.txtHOUSETYPE.Mask = "0"
        Me.txtHOUSETYPE.Name = "txtHOUSETYPE"
        Me.txtHOUSETYPE.Size = New System.Drawing.Size(30, 25)
        Me.txtHOUSETYPE.TabIndex = 10
        Me.txtHOUSETYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMOBILE
        '
        Me.txtMOBILE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtMOBILE.HidePromptOnLeave = True
        Me.txtMOBILE.Location = New System.Drawing.Point(200, 450)
        Me.txtMOBILE.Mask = "000-0000000"
        Me.txtMOBILE.Name = "txtMOBILE"
        Me.txtMOBILE.Size = New System.Drawing.Size(105, 25)
        Me.txtMOBILE.TabIndex = 16
        Me.txtMOBILE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(75, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 17)
        Me.Label5.TabIndex = 535
        Me.Label5.Text = "ประเภทที่อยู่อาศัย"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(157, 453)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 17)
        Me.Label1.TabIndex = 560
        Me.Label1.Text = "มือถือ"
        '
        'txtTELEPHONE
        '
        Me.txtTELEPHONE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTELEPHONE.HidePromptOnLeave = True
        Me.txtTELEPHONE.Location = New System.Drawing.Point(200, 417)
        Me.txtTELEPHONE.Mask = "000-0000000"
        Me.txtTELEPHONE.Name = "txtTELEPHONE"
        Me.txtTELEPHONE.Size = New System.Drawing.Size(105, 25)
        Me.txtTELEPHONE.TabIndex = 15
        Me.txtTELEPHONE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(97, 420)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 17)
        Me.Label16.TabIndex = 558
        Me.Label16.Text = "เบอร์โทรศัพท์บ้าน"
        '
        'txtHOUSE_ID
        '
        Me.txtHOUSE_ID.HidePromptOnLeave = True
        Me.txtHOUSE_ID.Location = New System.Drawing.Point(179, 7)
        Me.txtHOUSE_ID.Mask = "0000-000000-0"
        Me.txtHOUSE_ID.Name = "txtHOUSE_ID"
        Me.txtHOUSE_ID.Size = New System.Drawing.Size(116, 25)
        Me.txtHOUSE_ID.TabIndex = 2
        Me.txtHOUSE_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 17)
        Me.Label4.TabIndex = 556
        Me.Label4.Text = "รหัสบ้านตามกรมการปกครอง"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.Location = New System.Drawing.Point(369, 417)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(86, 17)
        Me.Label24.TabIndex = 554
        Me.Label24.Text = "ประเภทของที่อยู่"
        Me.Label24.Visible = False
        '
        'txtADDRESSTYPE
        '
        Me.txtADDRESSTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtADDRESSTYPE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtADDRESSTYPE.HidePromptOnLeave = True
        Me.txtADDRESSTYPE.Location = New System.Drawing.Point(466, 413)
        Me.txtADDRESSTYPE.Mask = "0"
        Me.txtADDRESSTYPE.Name = "txtADDRESSTYPE"
        Me.txtADDRESSTYPE.Size = New System.Drawing.Size(30, 25)
        Me.txtADDRESSTYPE.TabIndex = 1
        Me.txtADDRESSTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtADDRESSTYPE.Visible = False
        '
        'txtHOUSE
        '
        Me.txtHOUSE.Location = New System.Drawing.Point(179, 122)
        Me.txtHOUSE.Name = "txtHOUSE"
        Me.txtHOUSE.Size = New System.Drawing.Size(134, 25)
        Me.txtHOUSE.TabIndex = 7
        '
        'cboCHANGWAT
        '
        Me.cboCHANGWAT.FormattingEnabled = True
        Me.cboCHANGWAT.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboCHANGWAT.Location = New System.Drawing.Point(215, 36)
        Me.cboCHANGWAT.Name = "cboCHANGWAT"
        Me.cboCHANGWAT.Size = New System.Drawing.Size(141, 25)
        Me.cboCHANGWAT.TabIndex = 550
        '
        'txtCHANGWAT
        '
        Me.txtCHANGWAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWAT.HidePromptOnLeave = True
        Me.txtCHANGWAT.Location = New System.Drawing.Point(178, 36)
        Me.txtCHANGWAT.Mask = "00"
        Me.txtCHANGWAT.Name = "txtCHANGWAT"
        Me.txtCHANGWAT.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWAT.TabIndex = 3
        Me.txtCHANGWAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(123, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 17)
        Me.Label6.TabIndex = 537
        Me.Label6.Text = "เลขห้อง"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(115, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 17)
        Me.Label8.TabIndex = 539
        Me.Label8.Text = "บ้านเลขที่"
        '
        'txtROOMNO
        '
        Me.txtROOMNO.Location = New System.Drawing.Point(179, 182)
        Me.txtROOMNO.Name = "txtROOMNO"
        Me.txtROOMNO.Size = New System.Drawing.Size(70, 25)
        Me.txtROOMNO.TabIndex = 8
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(129, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 17)
        Me.Label15.TabIndex = 549
        Me.Label15.Text = "จังหวัด"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(266, 187)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 17)
        Me.Label7.TabIndex = 538
        Me.Label7.Text = "ชื่ออาคารชุด"
        '
        'cboAMPHUR
        '
        Me.cboAMPHUR.FormattingEnabled = True
        Me.cboAMPHUR.Location = New System.Drawing.Point(452, 36)
        Me.cboAMPHUR.Name = "cboAMPHUR"
        Me.cboAMPHUR.Size = New System.Drawing.Size(123, 25)
        Me.cboAMPHUR.TabIndex = 548
        '
        'txtCONDO
        '
        Me.txtCONDO.Location = New System.Drawing.Point(340, 184)
        Me.txtCONDO.Name = "txtCONDO"
        Me.txtCONDO.Size = New System.Drawing.Size(224, 25)
        Me.txtCONDO.TabIndex = 9
        '
        'txtAMPUR
        '
        Me.txtAMPUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR.HidePromptOnLeave = True
        Me.txtAMPUR.Location = New System.Drawing.Point(415, 36)
        Me.txtAMPUR.Mask = "00"
        Me.txtAMPUR.Name = "txtAMPUR"
        Me.txtAMPUR.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR.TabIndex = 4
        Me.txtAMPUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(104, 217)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 17)
        Me.Label9.TabIndex = 540
        Me.Label9.Text = "ชื่อซอยแยก"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(374, 39)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 17)
        Me.Label14.TabIndex = 547
        Me.Label14.Text = "อำเภอ"
        '
        'txtSOISUB
        '
        Me.txtSOISUB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOISUB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOISUB.Location = New System.Drawing.Point(179, 214)
        Me.txtSOISUB.Name = "txtSOISUB"
        Me.txtSOISUB.Size = New System.Drawing.Size(385, 25)
        Me.txtSOISUB.TabIndex = 11
        '
        'cboTAMBON
        '
        Me.cboTAMBON.FormattingEnabled = True
        Me.cboTAMBON.Location = New System.Drawing.Point(216, 66)
        Me.cboTAMBON.Name = "cboTAMBON"
        Me.cboTAMBON.Size = New System.Drawing.Size(248, 25)
        Me.cboTAMBON.TabIndex = 546
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(103, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 17)
        Me.Label10.TabIndex = 541
        Me.Label10.Text = "ชื่อซอยหลัก"
        '
        'txtTAMBON
        '
        Me.txtTAMBON.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON.HidePromptOnLeave = True
        Me.txtTAMBON.Location = New System.Drawing.Point(179, 66)
        Me.txtTAMBON.Mask = "00"
        Me.txtTAMBON.Name = "txtTAMBON"
        Me.txtTAMBON.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON.TabIndex = 5
        Me.txtTAMBON.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSOIMAIN
        '
        Me.txtSOIMAIN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOIMAIN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOIMAIN.Location = New System.Drawing.Point(179, 246)
        Me.txtSOIMAIN.Name = "txtSOIMAIN"
        Me.txtSOIMAIN.Size = New System.Drawing.Size(385, 25)
        Me.txtSOIMAIN.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(135, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 17)
        Me.Label13.TabIndex = 545
        Me.Label13.Text = "ตำบล"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(126, 281)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 17)
        Me.Label11.TabIndex = 542
        Me.Label11.Text = "ชื่อถนน"
        '
        'txtVILLAGE
        '
        Me.txtVILLAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE.HidePromptOnLeave = True
        Me.txtVILLAGE.Location = New System.Drawing.Point(179, 94)
        Me.txtVILLAGE.Mask = "00"
        Me.txtVILLAGE.Name = "txtVILLAGE"
        Me.txtVILLAGE.Size = New System.Drawing.Size(30, 25)
        Me.txtVILLAGE.TabIndex = 6
        Me.txtVILLAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtROAD
        '
        Me.txtROAD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtROAD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtROAD.Location = New System.Drawing.Point(179, 278)
        Me.txtROAD.Name = "txtROAD"
        Me.txtROAD.Size = New System.Drawing.Size(385, 25)
        Me.txtROAD.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(139, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 17)
        Me.Label12.TabIndex = 544
        Me.Label12.Text = "หมู่ที่"
        '
        'lblVILLANAME
        '
        Me.lblVILLANAME.AutoSize = True
        Me.lblVILLANAME.Location = New System.Drawing.Point(80, 313)
        Me.lblVILLANAME.Name = "lblVILLANAME"
        Me.lblVILLANAME.Size = New System.Drawing.Size(92, 17)
        Me.lblVILLANAME.TabIndex = 543
        Me.lblVILLANAME.Text = "ชื่อหมู่บ้านจัดสรร"
        '
        'txtVILLANAME
        '
        Me.txtVILLANAME.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVILLANAME.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVILLANAME.Location = New System.Drawing.Point(179, 310)
        Me.txtVILLANAME.Name = "txtVILLANAME"
        Me.txtVILLANAME.Size = New System.Drawing.Size(385, 25)
        Me.txtVILLANAME.TabIndex = 14
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_save
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.Location = New System.Drawing.Point(542, 468)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(123, 40)
        Me.cmdAdd.TabIndex = 511
        Me.cmdAdd.Text = "บันทึกข้อมูล"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(657, 399)
        Me.TabControl1.TabIndex = 512
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(649, 369)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ที่อยู่ที่ติดต่อได้"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtHOUSE_ID2)
        Me.Panel1.Controls.Add(Me.txtVILLANAME2)
        Me.Panel1.Controls.Add(Me.txtROOMNO2)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.cboHOUSETYPE2)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.txtROAD2)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.txtHOUSETYPE2)
        Me.Panel1.Controls.Add(Me.cboAMPHUR2)
        Me.Panel1.Controls.Add(Me.txtVILLAGE2)
        Me.Panel1.Controls.Add(Me.txtCHANGWAT2)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtCONDO2)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.cboCHANGWAT2)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.txtAMPUR2)
        Me.Panel1.Controls.Add(Me.txtSOIMAIN2)
        Me.Panel1.Controls.Add(Me.txtHOUSE2)
        Me.Panel1.Controls.Add(Me.txtTAMBON2)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.cboTAMBON2)
        Me.Panel1.Controls.Add(Me.txtSOISUB2)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Location = New System.Drawing.Point(18, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(607, 353)
        Me.Panel1.TabIndex = 653
        '
        'txtHOUSE_ID2
        '
        Me.txtHOUSE_ID2.HidePromptOnLeave = True
        Me.txtHOUSE_ID2.Location = New System.Drawing.Point(166, 12)
        Me.txtHOUSE_ID2.Mask = "0000-000000-0"
        Me.txtHOUSE_ID2.Name = "txtHOUSE_ID2"
        Me.txtHOUSE_ID2.Size = New System.Drawing.Size(116, 25)
        Me.txtHOUSE_ID2.TabIndex = 563
        Me.txtHOUSE_ID2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtVILLANAME2
        '
        Me.txtVILLANAME2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtVILLANAME2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVILLANAME2.Location = New System.Drawing.Point(166, 315)
        Me.txtVILLANAME2.Name = "txtVILLANAME2"
        Me.txtVILLANAME2.Size = New System.Drawing.Size(385, 25)
        Me.txtVILLANAME2.TabIndex = 575
        '
        'txtROOMNO2
        '
        Me.txtROOMNO2.Location = New System.Drawing.Point(166, 187)
        Me.txtROOMNO2.Name = "txtROOMNO2"
        Me.txtROOMNO2.Size = New System.Drawing.Size(70, 25)
        Me.txtROOMNO2.TabIndex = 569
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(67, 318)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 17)
        Me.Label17.TabIndex = 587
        Me.Label17.Text = "ชื่อหมู่บ้านจัดสรร"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(118, 44)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 17)
        Me.Label32.TabIndex = 593
        Me.Label32.Text = "จังหวัด"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(128, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 17)
        Me.Label18.TabIndex = 588
        Me.Label18.Text = "หมู่ที่"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(104, 130)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 17)
        Me.Label31.TabIndex = 583
        Me.Label31.Text = "บ้านเลขที่"
        '
        'cboHOUSETYPE2
        '
        Me.cboHOUSETYPE2.FormattingEnabled = True
        Me.cboHOUSETYPE2.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "6 = ศาสนสถาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboHOUSETYPE2.Location = New System.Drawing.Point(204, 155)
        Me.cboHOUSETYPE2.Name = "cboHOUSETYPE2"
        Me.cboHOUSETYPE2.Size = New System.Drawing.Size(234, 25)
        Me.cboHOUSETYPE2.TabIndex = 580
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(253, 192)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 17)
        Me.Label30.TabIndex = 582
        Me.Label30.Text = "ชื่ออาคารชุด"
        '
        'txtROAD2
        '
        Me.txtROAD2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtROAD2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtROAD2.Location = New System.Drawing.Point(166, 283)
        Me.txtROAD2.Name = "txtROAD2"
        Me.txtROAD2.Size = New System.Drawing.Size(385, 25)
        Me.txtROAD2.TabIndex = 574
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(113, 190)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 17)
        Me.Label29.TabIndex = 581
        Me.Label29.Text = "เลขห้อง"
        '
        'txtHOUSETYPE2
        '
        Me.txtHOUSETYPE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOUSETYPE2.HidePromptOnLeave = True
        Me.txtHOUSETYPE2.Location = New System.Drawing.Point(167, 155)
        Me.txtHOUSETYPE2.Mask = "0"
        Me.txtHOUSETYPE2.Name = "txtHOUSETYPE2"
        Me.txtHOUSETYPE2.Size = New System.Drawing.Size(30, 25)
        Me.txtHOUSETYPE2.TabIndex = 571
        Me.txtHOUSETYPE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboAMPHUR2
        '
        Me.cboAMPHUR2.FormattingEnabled = True
        Me.cboAMPHUR2.Location = New System.Drawing.Point(439, 41)
        Me.cboAMPHUR2.Name = "cboAMPHUR2"
        Me.cboAMPHUR2.Size = New System.Drawing.Size(123, 25)
        Me.cboAMPHUR2.TabIndex = 592
        '
        'txtVILLAGE2
        '
        Me.txtVILLAGE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVILLAGE2.HidePromptOnLeave = True
        Me.txtVILLAGE2.Location = New System.Drawing.Point(166, 99)
        Me.txtVILLAGE2.Mask = "00"
        Me.txtVILLAGE2.Name = "txtVILLAGE2"
        Me.txtVILLAGE2.Size = New System.Drawing.Size(30, 25)
        Me.txtVILLAGE2.TabIndex = 567
        Me.txtVILLAGE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHANGWAT2
        '
        Me.txtCHANGWAT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHANGWAT2.HidePromptOnLeave = True
        Me.txtCHANGWAT2.Location = New System.Drawing.Point(165, 41)
        Me.txtCHANGWAT2.Mask = "00"
        Me.txtCHANGWAT2.Name = "txtCHANGWAT2"
        Me.txtCHANGWAT2.Size = New System.Drawing.Size(30, 25)
        Me.txtCHANGWAT2.TabIndex = 564
        Me.txtCHANGWAT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(113, 286)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 17)
        Me.Label19.TabIndex = 586
        Me.Label19.Text = "ชื่อถนน"
        '
        'txtCONDO2
        '
        Me.txtCONDO2.Location = New System.Drawing.Point(327, 189)
        Me.txtCONDO2.Name = "txtCONDO2"
        Me.txtCONDO2.Size = New System.Drawing.Size(224, 25)
        Me.txtCONDO2.TabIndex = 570
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(66, 158)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 17)
        Me.Label20.TabIndex = 579
        Me.Label20.Text = "ประเภทที่อยู่อาศัย"
        '
        'cboCHANGWAT2
        '
        Me.cboCHANGWAT2.FormattingEnabled = True
        Me.cboCHANGWAT2.Items.AddRange(New Object() {"", "1 = บ้านเดี่ยว บ้านแฝด", "2 = ทาวน์เฮาส์ ทาวน์โฮม", "3 = คอนโดมิเนียม", "4 = อพาร์ทเมนท์ หอพัก", "5 = บ้านพักคนงาน", "8 = อื่นๆ", "9 = ไม่ทราบ"})
        Me.cboCHANGWAT2.Location = New System.Drawing.Point(202, 41)
        Me.cboCHANGWAT2.Name = "cboCHANGWAT2"
        Me.cboCHANGWAT2.Size = New System.Drawing.Size(141, 25)
        Me.cboCHANGWAT2.TabIndex = 594
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(124, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 17)
        Me.Label21.TabIndex = 589
        Me.Label21.Text = "ตำบล"
        '
        'txtAMPUR2
        '
        Me.txtAMPUR2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAMPUR2.HidePromptOnLeave = True
        Me.txtAMPUR2.Location = New System.Drawing.Point(402, 41)
        Me.txtAMPUR2.Mask = "00"
        Me.txtAMPUR2.Name = "txtAMPUR2"
        Me.txtAMPUR2.Size = New System.Drawing.Size(30, 25)
        Me.txtAMPUR2.TabIndex = 565
        Me.txtAMPUR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSOIMAIN2
        '
        Me.txtSOIMAIN2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOIMAIN2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOIMAIN2.Location = New System.Drawing.Point(166, 251)
        Me.txtSOIMAIN2.Name = "txtSOIMAIN2"
        Me.txtSOIMAIN2.Size = New System.Drawing.Size(385, 25)
        Me.txtSOIMAIN2.TabIndex = 573
        '
        'txtHOUSE2
        '
        Me.txtHOUSE2.Location = New System.Drawing.Point(166, 127)
        Me.txtHOUSE2.Name = "txtHOUSE2"
        Me.txtHOUSE2.Size = New System.Drawing.Size(134, 25)
        Me.txtHOUSE2.TabIndex = 568
        '
        'txtTAMBON2
        '
        Me.txtTAMBON2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTAMBON2.HidePromptOnLeave = True
        Me.txtTAMBON2.Location = New System.Drawing.Point(166, 71)
        Me.txtTAMBON2.Mask = "00"
        Me.txtTAMBON2.Name = "txtTAMBON2"
        Me.txtTAMBON2.Size = New System.Drawing.Size(30, 25)
        Me.txtTAMBON2.TabIndex = 566
        Me.txtTAMBON2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(94, 222)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 17)
        Me.Label28.TabIndex = 584
        Me.Label28.Text = "ชื่อซอยแยก"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(92, 254)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(67, 17)
        Me.Label25.TabIndex = 585
        Me.Label25.Text = "ชื่อซอยหลัก"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(361, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 17)
        Me.Label27.TabIndex = 591
        Me.Label27.Text = "อำเภอ"
        '
        'cboTAMBON2
        '
        Me.cboTAMBON2.FormattingEnabled = True
        Me.cboTAMBON2.Location = New System.Drawing.Point(203, 71)
        Me.cboTAMBON2.Name = "cboTAMBON2"
        Me.cboTAMBON2.Size = New System.Drawing.Size(248, 25)
        Me.cboTAMBON2.TabIndex = 590
        '
        'txtSOISUB2
        '
        Me.txtSOISUB2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSOISUB2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSOISUB2.Location = New System.Drawing.Point(166, 219)
        Me.txtSOISUB2.Name = "txtSOISUB2"
        Me.txtSOISUB2.Size = New System.Drawing.Size(385, 25)
        Me.txtSOISUB2.TabIndex = 572
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(148, 17)
        Me.Label26.TabIndex = 595
        Me.Label26.Text = "รหัสบ้านตามกรมการปกครอง"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(649, 369)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ที่อยู่ตามทะเบียนบ้าน"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtHOUSE_ID)
        Me.Panel2.Controls.Add(Me.txtVILLANAME)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtCONDO)
        Me.Panel2.Controls.Add(Me.txtROOMNO)
        Me.Panel2.Controls.Add(Me.txtCHANGWAT)
        Me.Panel2.Controls.Add(Me.txtSOISUB)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblVILLANAME)
        Me.Panel2.Controls.Add(Me.txtVILLAGE)
        Me.Panel2.Controls.Add(Me.cboTAMBON)
        Me.Panel2.Controls.Add(Me.cboCHANGWAT)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.cboAMPHUR)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.txtHOUSETYPE)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.txtAMPUR)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtSOIMAIN)
        Me.Panel2.Controls.Add(Me.cboHOUSETYPE)
        Me.Panel2.Controls.Add(Me.txtROAD)
        Me.Panel2.Controls.Add(Me.txtTAMBON)
        Me.Panel2.Controls.Add(Me.txtHOUSE)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(3, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(635, 340)
        Me.Panel2.TabIndex = 653
        '
        'frmAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 517)
        Me.Controls.Add(Me.optADDRESSTYPE2)
        Me.Controls.Add(Me.optADDRESSTYPE1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtEMAIL)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtADDRESSTYPE)
        Me.Controls.Add(Me.txtTELEPHONE)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMOBILE)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกที่อยู่หรือที่ติดต่อกรณีเป็นบุคคลนอกเขตฯ หรือมีทะเบียนบ้านนอกเขตฯ"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtHOUSE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboCHANGWAT As System.Windows.Forms.ComboBox
    Friend WithEvents txtHOUSETYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCHANGWAT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboHOUSETYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtROOMNO As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboAMPHUR As System.Windows.Forms.ComboBox
    Friend WithEvents txtCONDO As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPUR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSOISUB As System.Windows.Forms.TextBox
    Friend WithEvents cboTAMBON As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTAMBON As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSOIMAIN As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtVILLAGE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtROAD As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblVILLANAME As System.Windows.Forms.Label
    Friend WithEvents txtVILLANAME As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtADDRESSTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHOUSE_ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEMAIL As System.Windows.Forms.TextBox
    Friend WithEvents txtMOBILE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTELEPHONE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents optADDRESSTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optADDRESSTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtHOUSE_ID2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtVILLANAME2 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboHOUSETYPE2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtROAD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHOUSETYPE2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtVILLAGE2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtSOIMAIN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTAMBON2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboTAMBON2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtSOISUB2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtHOUSE2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPUR2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCHANGWAT2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCONDO2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCHANGWAT2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboAMPHUR2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtROOMNO2 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
