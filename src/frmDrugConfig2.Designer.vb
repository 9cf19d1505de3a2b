<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugConfig2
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugConfig2))
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAMOUNT_DEFAULT = New System.Windows.Forms.TextBox()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBARCODE = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDIDSTD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtIndication = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWarning = New System.Windows.Forms.TextBox()
        Me.txtUNIT = New System.Windows.Forms.MaskedTextBox()
        Me.cboUNIT1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUNIT_PACKING = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdAdjustPrice = New System.Windows.Forms.Button()
        Me.txtPRICE = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdMyData = New System.Windows.Forms.Button()
        Me.txtDRUG_CODE = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTMT = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chk24code = New System.Windows.Forms.CheckBox()
        Me.txtEclaimCode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDNAME_TH = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkVaccine = New System.Windows.Forms.CheckBox()
        Me.ChkClaim = New System.Windows.Forms.CheckBox()
        Me.chkIodine = New System.Windows.Forms.CheckBox()
        Me.chkFe = New System.Windows.Forms.CheckBox()
        Me.chkAddic = New System.Windows.Forms.CheckBox()
        Me.chkFP2 = New System.Windows.Forms.CheckBox()
        Me.chkFP1 = New System.Windows.Forms.CheckBox()
        Me.cboCHARGEITEM = New System.Windows.Forms.ComboBox()
        Me.txtCHARGEITEM = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkAnti = New System.Windows.Forms.CheckBox()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.txtWARNING_ALL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAMOUNT_WARNING = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdDrugOnline = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdUSED = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCancle
        '
        Me.chkCancle.AutoSize = True
        Me.chkCancle.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCancle.ForeColor = System.Drawing.Color.Crimson
        Me.chkCancle.Location = New System.Drawing.Point(162, 453)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(99, 21)
        Me.chkCancle.TabIndex = 823
        Me.chkCancle.Text = "ยกเลิกการใช้"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 17)
        Me.Label3.TabIndex = 820
        Me.Label3.Text = "ชื่อยา"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(542, 230)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 17)
        Me.Label5.TabIndex = 815
        Me.Label5.Text = "จำนวนเริ่มต้นในการจ่ายยา"
        '
        'txtAMOUNT_DEFAULT
        '
        Me.txtAMOUNT_DEFAULT.Location = New System.Drawing.Point(681, 227)
        Me.txtAMOUNT_DEFAULT.Name = "txtAMOUNT_DEFAULT"
        Me.txtAMOUNT_DEFAULT.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT_DEFAULT.TabIndex = 807
        Me.txtAMOUNT_DEFAULT.Text = "1"
        Me.txtAMOUNT_DEFAULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(162, 170)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(367, 25)
        Me.txtDNAME.TabIndex = 805
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(70, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(86, 17)
        Me.Label28.TabIndex = 811
        Me.Label28.Text = "รหัสยา 24 หลัก"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(62, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 17)
        Me.Label7.TabIndex = 826
        Me.Label7.Text = "รหัส BAR CODE"
        '
        'txtBARCODE
        '
        Me.txtBARCODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBARCODE.Location = New System.Drawing.Point(162, 114)
        Me.txtBARCODE.Name = "txtBARCODE"
        Me.txtBARCODE.Size = New System.Drawing.Size(246, 25)
        Me.txtBARCODE.TabIndex = 825
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(119, 229)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 17)
        Me.Label8.TabIndex = 828
        Me.Label8.Text = "หน่วย"
        '
        'lblDIDSTD
        '
        Me.lblDIDSTD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblDIDSTD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblDIDSTD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDIDSTD.Location = New System.Drawing.Point(162, 30)
        Me.lblDIDSTD.Name = "lblDIDSTD"
        Me.lblDIDSTD.Size = New System.Drawing.Size(246, 25)
        Me.lblDIDSTD.TabIndex = 829
        Me.lblDIDSTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(101, 362)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 17)
        Me.Label6.TabIndex = 832
        Me.Label6.Text = "สรรพคุณ"
        '
        'txtIndication
        '
        Me.txtIndication.Location = New System.Drawing.Point(162, 359)
        Me.txtIndication.Name = "txtIndication"
        Me.txtIndication.Size = New System.Drawing.Size(594, 25)
        Me.txtIndication.TabIndex = 831
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(110, 392)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 17)
        Me.Label10.TabIndex = 836
        Me.Label10.Text = "คำเตือน"
        '
        'txtWarning
        '
        Me.txtWarning.Location = New System.Drawing.Point(162, 389)
        Me.txtWarning.Name = "txtWarning"
        Me.txtWarning.Size = New System.Drawing.Size(594, 25)
        Me.txtWarning.TabIndex = 835
        '
        'txtUNIT
        '
        Me.txtUNIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtUNIT.HidePromptOnLeave = True
        Me.txtUNIT.Location = New System.Drawing.Point(162, 226)
        Me.txtUNIT.Mask = "000"
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT.TabIndex = 918
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboUNIT1
        '
        Me.cboUNIT1.DropDownWidth = 140
        Me.cboUNIT1.FormattingEnabled = True
        Me.cboUNIT1.Location = New System.Drawing.Point(212, 226)
        Me.cboUNIT1.Name = "cboUNIT1"
        Me.cboUNIT1.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT1.TabIndex = 917
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(349, 231)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 17)
        Me.Label1.TabIndex = 922
        Me.Label1.Text = "หน่วยบรรจุ"
        '
        'txtUNIT_PACKING
        '
        Me.txtUNIT_PACKING.Location = New System.Drawing.Point(415, 227)
        Me.txtUNIT_PACKING.Name = "txtUNIT_PACKING"
        Me.txtUNIT_PACKING.Size = New System.Drawing.Size(114, 25)
        Me.txtUNIT_PACKING.TabIndex = 923
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmdAdjustPrice)
        Me.GroupBox1.Controls.Add(Me.txtPRICE)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmdMyData)
        Me.GroupBox1.Controls.Add(Me.txtDRUG_CODE)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtTMT)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.chk24code)
        Me.GroupBox1.Controls.Add(Me.txtEclaimCode)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtDNAME_TH)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.chkVaccine)
        Me.GroupBox1.Controls.Add(Me.ChkClaim)
        Me.GroupBox1.Controls.Add(Me.chkIodine)
        Me.GroupBox1.Controls.Add(Me.chkFe)
        Me.GroupBox1.Controls.Add(Me.chkAddic)
        Me.GroupBox1.Controls.Add(Me.chkFP2)
        Me.GroupBox1.Controls.Add(Me.chkFP1)
        Me.GroupBox1.Controls.Add(Me.cboCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.txtCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkAnti)
        Me.GroupBox1.Controls.Add(Me.cmdDrugSearch)
        Me.GroupBox1.Controls.Add(Me.txtWARNING_ALL)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtAMOUNT_WARNING)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblDIDSTD)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtUNIT_PACKING)
        Me.GroupBox1.Controls.Add(Me.txtDNAME)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAMOUNT_DEFAULT)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtUNIT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboUNIT1)
        Me.GroupBox1.Controls.Add(Me.txtBARCODE)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtWarning)
        Me.GroupBox1.Controls.Add(Me.txtIndication)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(771, 494)
        Me.GroupBox1.TabIndex = 925
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดรายการยาและเวชภัณฑ์"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(268, 316)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 17)
        Me.Label17.TabIndex = 971
        Me.Label17.Text = "บาท"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(478, 313)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(142, 25)
        Me.DateTimePicker1.TabIndex = 970
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(413, 316)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 17)
        Me.Label14.TabIndex = 969
        Me.Label14.Text = "ตั้งแต่วันที่ "
        '
        'cmdAdjustPrice
        '
        Me.cmdAdjustPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdjustPrice.Image = My.Resources.Resources.a_refresh
        Me.cmdAdjustPrice.Location = New System.Drawing.Point(305, 310)
        Me.cmdAdjustPrice.Name = "cmdAdjustPrice"
        Me.cmdAdjustPrice.Size = New System.Drawing.Size(102, 29)
        Me.cmdAdjustPrice.TabIndex = 968
        Me.cmdAdjustPrice.Text = "ปรับราคาขาย"
        Me.cmdAdjustPrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAdjustPrice.UseVisualStyleBackColor = True
        '
        'txtPRICE
        '
        Me.txtPRICE.Location = New System.Drawing.Point(162, 313)
        Me.txtPRICE.Name = "txtPRICE"
        Me.txtPRICE.Size = New System.Drawing.Size(99, 25)
        Me.txtPRICE.TabIndex = 966
        Me.txtPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(59, 316)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 17)
        Me.Label12.TabIndex = 967
        Me.Label12.Text = "ราคาขายต่อหน่วย"
        '
        'cmdMyData
        '
        Me.cmdMyData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMyData.Image = My.Resources.Resources.a_mydata3
        Me.cmdMyData.Location = New System.Drawing.Point(459, 25)
        Me.cmdMyData.Name = "cmdMyData"
        Me.cmdMyData.Size = New System.Drawing.Size(175, 29)
        Me.cmdMyData.TabIndex = 965
        Me.cmdMyData.Text = "ค้นหาจาห MyData"
        Me.cmdMyData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMyData.UseVisualStyleBackColor = True
        '
        'txtDRUG_CODE
        '
        Me.txtDRUG_CODE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDRUG_CODE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDRUG_CODE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDRUG_CODE.Location = New System.Drawing.Point(459, 89)
        Me.txtDRUG_CODE.Name = "txtDRUG_CODE"
        Me.txtDRUG_CODE.Size = New System.Drawing.Size(202, 25)
        Me.txtDRUG_CODE.TabIndex = 964
        Me.txtDRUG_CODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(355, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 17)
        Me.Label2.TabIndex = 963
        Me.Label2.Text = "รหัสยา รพ. แม่ข่าย"
        '
        'txtTMT
        '
        Me.txtTMT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTMT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTMT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTMT.Location = New System.Drawing.Point(162, 86)
        Me.txtTMT.Name = "txtTMT"
        Me.txtTMT.Size = New System.Drawing.Size(142, 25)
        Me.txtTMT.TabIndex = 962
        Me.txtTMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(93, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 17)
        Me.Label16.TabIndex = 961
        Me.Label16.Text = "รหัส TMT "
        '
        'chk24code
        '
        Me.chk24code.AutoSize = True
        Me.chk24code.ForeColor = System.Drawing.Color.Black
        Me.chk24code.Location = New System.Drawing.Point(419, 60)
        Me.chk24code.Name = "chk24code"
        Me.chk24code.Size = New System.Drawing.Size(84, 21)
        Me.chk24code.TabIndex = 960
        Me.chk24code.Text = "ใช้ 24 หลัก"
        Me.chk24code.UseVisualStyleBackColor = True
        '
        'txtEclaimCode
        '
        Me.txtEclaimCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEclaimCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEclaimCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEclaimCode.Location = New System.Drawing.Point(162, 58)
        Me.txtEclaimCode.Name = "txtEclaimCode"
        Me.txtEclaimCode.Size = New System.Drawing.Size(246, 25)
        Me.txtEclaimCode.TabIndex = 959
        Me.txtEclaimCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(35, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(121, 17)
        Me.Label15.TabIndex = 958
        Me.Label15.Text = "Drug Catalog Code"
        '
        'txtDNAME_TH
        '
        Me.txtDNAME_TH.Location = New System.Drawing.Point(162, 198)
        Me.txtDNAME_TH.Name = "txtDNAME_TH"
        Me.txtDNAME_TH.Size = New System.Drawing.Size(367, 25)
        Me.txtDNAME_TH.TabIndex = 956
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(60, 201)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 957
        Me.Label13.Text = "ชื่อยา (ภาษาไทย)"
        '
        'chkVaccine
        '
        Me.chkVaccine.AutoSize = True
        Me.chkVaccine.ForeColor = System.Drawing.Color.Green
        Me.chkVaccine.Location = New System.Drawing.Point(162, 259)
        Me.chkVaccine.Name = "chkVaccine"
        Me.chkVaccine.Size = New System.Drawing.Size(56, 21)
        Me.chkVaccine.TabIndex = 955
        Me.chkVaccine.Text = "วัคซีน"
        Me.chkVaccine.UseVisualStyleBackColor = True
        '
        'ChkClaim
        '
        Me.ChkClaim.AutoSize = True
        Me.ChkClaim.Location = New System.Drawing.Point(289, 453)
        Me.ChkClaim.Name = "ChkClaim"
        Me.ChkClaim.Size = New System.Drawing.Size(54, 21)
        Me.ChkClaim.TabIndex = 948
        Me.ChkClaim.Text = "เบิกได้"
        Me.ChkClaim.UseVisualStyleBackColor = True
        '
        'chkIodine
        '
        Me.chkIodine.AutoSize = True
        Me.chkIodine.ForeColor = System.Drawing.Color.Green
        Me.chkIodine.Location = New System.Drawing.Point(279, 286)
        Me.chkIodine.Name = "chkIodine"
        Me.chkIodine.Size = New System.Drawing.Size(98, 21)
        Me.chkIodine.TabIndex = 954
        Me.chkIodine.Text = "ยาเสริมไอโอดีน"
        Me.chkIodine.UseVisualStyleBackColor = True
        '
        'chkFe
        '
        Me.chkFe.AutoSize = True
        Me.chkFe.ForeColor = System.Drawing.Color.Green
        Me.chkFe.Location = New System.Drawing.Point(415, 286)
        Me.chkFe.Name = "chkFe"
        Me.chkFe.Size = New System.Drawing.Size(82, 21)
        Me.chkFe.TabIndex = 952
        Me.chkFe.Text = "ยาธาตุหล็ก"
        Me.chkFe.UseVisualStyleBackColor = True
        '
        'chkAddic
        '
        Me.chkAddic.AutoSize = True
        Me.chkAddic.ForeColor = System.Drawing.Color.Green
        Me.chkAddic.Location = New System.Drawing.Point(162, 286)
        Me.chkAddic.Name = "chkAddic"
        Me.chkAddic.Size = New System.Drawing.Size(90, 21)
        Me.chkAddic.TabIndex = 950
        Me.chkAddic.Text = "วัตถุออกฤทธิ์"
        Me.chkAddic.UseVisualStyleBackColor = True
        '
        'chkFP2
        '
        Me.chkFP2.AutoSize = True
        Me.chkFP2.ForeColor = System.Drawing.Color.Green
        Me.chkFP2.Location = New System.Drawing.Point(561, 259)
        Me.chkFP2.Name = "chkFP2"
        Me.chkFP2.Size = New System.Drawing.Size(100, 21)
        Me.chkFP2.TabIndex = 949
        Me.chkFP2.Text = "ยาฉีดคุมกำเนิด"
        Me.chkFP2.UseVisualStyleBackColor = True
        '
        'chkFP1
        '
        Me.chkFP1.AutoSize = True
        Me.chkFP1.ForeColor = System.Drawing.Color.Green
        Me.chkFP1.Location = New System.Drawing.Point(414, 259)
        Me.chkFP1.Name = "chkFP1"
        Me.chkFP1.Size = New System.Drawing.Size(102, 21)
        Me.chkFP1.TabIndex = 948
        Me.chkFP1.Text = "ยาเม็ดคุมกำเนิด"
        Me.chkFP1.UseVisualStyleBackColor = True
        '
        'cboCHARGEITEM
        '
        Me.cboCHARGEITEM.DropDownWidth = 500
        Me.cboCHARGEITEM.FormattingEnabled = True
        Me.cboCHARGEITEM.Location = New System.Drawing.Point(243, 142)
        Me.cboCHARGEITEM.Name = "cboCHARGEITEM"
        Me.cboCHARGEITEM.Size = New System.Drawing.Size(512, 25)
        Me.cboCHARGEITEM.TabIndex = 947
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(162, 142)
        Me.txtCHARGEITEM.Mask = "00"
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(76, 25)
        Me.txtCHARGEITEM.TabIndex = 945
        Me.txtCHARGEITEM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(75, 145)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 17)
        Me.Label11.TabIndex = 946
        Me.Label11.Text = "หมวดค่าบริการ"
        '
        'chkAnti
        '
        Me.chkAnti.AutoSize = True
        Me.chkAnti.ForeColor = System.Drawing.Color.Green
        Me.chkAnti.Location = New System.Drawing.Point(279, 259)
        Me.chkAnti.Name = "chkAnti"
        Me.chkAnti.Size = New System.Drawing.Size(81, 21)
        Me.chkAnti.TabIndex = 943
        Me.chkAnti.Text = "ยาปฏิชีวนะ"
        Me.chkAnti.UseVisualStyleBackColor = True
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(417, 25)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 927
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'txtWARNING_ALL
        '
        Me.txtWARNING_ALL.Location = New System.Drawing.Point(414, 420)
        Me.txtWARNING_ALL.Name = "txtWARNING_ALL"
        Me.txtWARNING_ALL.Size = New System.Drawing.Size(76, 25)
        Me.txtWARNING_ALL.TabIndex = 941
        Me.txtWARNING_ALL.Text = "0"
        Me.txtWARNING_ALL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(284, 425)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 14)
        Me.Label9.TabIndex = 942
        Me.Label9.Text = "จำนวนที่ใช้เตือนทั้งหมด"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAMOUNT_WARNING
        '
        Me.txtAMOUNT_WARNING.Location = New System.Drawing.Point(162, 420)
        Me.txtAMOUNT_WARNING.Name = "txtAMOUNT_WARNING"
        Me.txtAMOUNT_WARNING.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT_WARNING.TabIndex = 939
        Me.txtAMOUNT_WARNING.Text = "0"
        Me.txtAMOUNT_WARNING.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 425)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 14)
        Me.Label4.TabIndex = 940
        Me.Label4.Text = "จำนวนที่ใช้เตือนคลังยานอก"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdDrugOnline
        '
        Me.cmdDrugOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugOnline.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDrugOnline.Image = My.Resources.Resources.a_merge
        Me.cmdDrugOnline.Location = New System.Drawing.Point(137, 512)
        Me.cmdDrugOnline.Name = "cmdDrugOnline"
        Me.cmdDrugOnline.Size = New System.Drawing.Size(175, 40)
        Me.cmdDrugOnline.TabIndex = 926
        Me.cmdDrugOnline.Text = "ปรับข้อมูลยาตามเครือข่าย"
        Me.cmdDrugOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDrugOnline.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(651, 512)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(129, 40)
        Me.cmdSave.TabIndex = 808
        Me.cmdSave.Text = "      บันทึก"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdUSED
        '
        Me.cmdUSED.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUSED.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdUSED.Image = My.Resources.Resources.a_edit4
        Me.cmdUSED.Location = New System.Drawing.Point(9, 512)
        Me.cmdUSED.Name = "cmdUSED"
        Me.cmdUSED.Size = New System.Drawing.Size(123, 40)
        Me.cmdUSED.TabIndex = 919
        Me.cmdUSED.Text = "กำหนดวิธีใช้ยา"
        Me.cmdUSED.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdUSED.UseVisualStyleBackColor = True
        '
        'frmDrugConfig2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 563)
        Me.Controls.Add(Me.cmdDrugOnline)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdUSED)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDrugConfig2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การกำหนดค่ารายการยาและเวชภัณฑ์"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAMOUNT_DEFAULT As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBARCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDIDSTD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIndication As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWarning As System.Windows.Forms.TextBox
    Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboUNIT1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdUSED As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAMOUNT_WARNING As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtWARNING_ALL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDrugSearch As System.Windows.Forms.Button
    Friend WithEvents chkAnti As System.Windows.Forms.CheckBox
    Friend WithEvents cboCHARGEITEM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCHARGEITEM As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkFP2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFP1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddic As System.Windows.Forms.CheckBox
    Friend WithEvents chkFe As System.Windows.Forms.CheckBox
    Friend WithEvents chkIodine As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ChkClaim As System.Windows.Forms.CheckBox
    Friend WithEvents chkVaccine As System.Windows.Forms.CheckBox
    Friend WithEvents txtDNAME_TH As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEclaimCode As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chk24code As System.Windows.Forms.CheckBox
    Friend WithEvents txtTMT As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdDrugOnline As System.Windows.Forms.Button
    Friend WithEvents txtDRUG_CODE As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdMyData As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdAdjustPrice As System.Windows.Forms.Button
    Friend WithEvents txtPRICE As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
