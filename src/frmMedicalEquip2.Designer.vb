<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMedicalEquip2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMedicalEquip2))
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDNAME = New System.Windows.Forms.TextBox
        Me.chkCancle = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAMOUNT_DEFAULT = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBARCODE = New System.Windows.Forms.TextBox
        Me.lblDIDSTD = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtUNIT = New System.Windows.Forms.MaskedTextBox
        Me.cboUNIT1 = New System.Windows.Forms.ComboBox
        Me.cboSUBITEM = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUNIT_PACKING = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCSMBS = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdMyData = New System.Windows.Forms.Button
        Me.txtDRUGCODE = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ChkClaim = New System.Windows.Forms.CheckBox
        Me.cboCHARGEITEM = New System.Windows.Forms.ComboBox
        Me.txtCHARGEITEM = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtWARNING_ALL = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAMOUNT_WARNING = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdDrugOnline = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmdAdjustPrice = New System.Windows.Forms.Button
        Me.txtPRICE = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(364, 226)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 17)
        Me.Label8.TabIndex = 834
        Me.Label8.Text = "หน่วย"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(111, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 17)
        Me.Label3.TabIndex = 833
        Me.Label3.Text = "รายละเอียด"
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(181, 162)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(610, 25)
        Me.txtDNAME.TabIndex = 1
        '
        'chkCancle
        '
        Me.chkCancle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCancle.AutoSize = True
        Me.chkCancle.ForeColor = System.Drawing.Color.Crimson
        Me.chkCancle.Location = New System.Drawing.Point(181, 329)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(88, 21)
        Me.chkCancle.TabIndex = 842
        Me.chkCancle.Text = "ยกเลิกการใช้"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(660, 299)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 17)
        Me.Label4.TabIndex = 841
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(555, 299)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 17)
        Me.Label5.TabIndex = 840
        Me.Label5.Text = "จำนวนเริ่มต้นในการใช้"
        '
        'txtAMOUNT_DEFAULT
        '
        Me.txtAMOUNT_DEFAULT.Location = New System.Drawing.Point(686, 295)
        Me.txtAMOUNT_DEFAULT.Name = "txtAMOUNT_DEFAULT"
        Me.txtAMOUNT_DEFAULT.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT_DEFAULT.TabIndex = 7
        Me.txtAMOUNT_DEFAULT.Text = "1"
        Me.txtAMOUNT_DEFAULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(48, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 17)
        Me.Label7.TabIndex = 846
        Me.Label7.Text = "รหัส BAR CODE (ถ้ามี)"
        '
        'txtBARCODE
        '
        Me.txtBARCODE.Location = New System.Drawing.Point(182, 100)
        Me.txtBARCODE.Name = "txtBARCODE"
        Me.txtBARCODE.Size = New System.Drawing.Size(203, 25)
        Me.txtBARCODE.TabIndex = 6
        '
        'lblDIDSTD
        '
        Me.lblDIDSTD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblDIDSTD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDIDSTD.Location = New System.Drawing.Point(182, 39)
        Me.lblDIDSTD.Name = "lblDIDSTD"
        Me.lblDIDSTD.Size = New System.Drawing.Size(204, 26)
        Me.lblDIDSTD.TabIndex = 848
        Me.lblDIDSTD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(55, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 17)
        Me.Label10.TabIndex = 847
        Me.Label10.Text = "รหัสเวชภัณฑ์/อุปกรณ์"
        '
        'txtUNIT
        '
        Me.txtUNIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtUNIT.HidePromptOnLeave = True
        Me.txtUNIT.Location = New System.Drawing.Point(402, 221)
        Me.txtUNIT.Mask = "000"
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT.TabIndex = 3
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboUNIT1
        '
        Me.cboUNIT1.DropDownWidth = 140
        Me.cboUNIT1.FormattingEnabled = True
        Me.cboUNIT1.Location = New System.Drawing.Point(448, 221)
        Me.cboUNIT1.Name = "cboUNIT1"
        Me.cboUNIT1.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT1.TabIndex = 4
        '
        'cboSUBITEM
        '
        Me.cboSUBITEM.DropDownWidth = 140
        Me.cboSUBITEM.FormattingEnabled = True
        Me.cboSUBITEM.Items.AddRange(New Object() {""})
        Me.cboSUBITEM.Location = New System.Drawing.Point(181, 220)
        Me.cboSUBITEM.Name = "cboSUBITEM"
        Me.cboSUBITEM.Size = New System.Drawing.Size(177, 25)
        Me.cboSUBITEM.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 17)
        Me.Label1.TabIndex = 939
        Me.Label1.Text = "รายการเวชภัณฑ์ที่ไม่ใช่ยา"
        '
        'txtUNIT_PACKING
        '
        Me.txtUNIT_PACKING.Location = New System.Drawing.Point(651, 221)
        Me.txtUNIT_PACKING.Name = "txtUNIT_PACKING"
        Me.txtUNIT_PACKING.Size = New System.Drawing.Size(140, 25)
        Me.txtUNIT_PACKING.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(585, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 17)
        Me.Label2.TabIndex = 940
        Me.Label2.Text = "หน่วยบรรจุ"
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
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtCSMBS)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmdMyData)
        Me.GroupBox1.Controls.Add(Me.txtDRUGCODE)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ChkClaim)
        Me.GroupBox1.Controls.Add(Me.cboCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.txtCHARGEITEM)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtWARNING_ALL)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtUNIT_PACKING)
        Me.GroupBox1.Controls.Add(Me.txtAMOUNT_WARNING)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDNAME)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboSUBITEM)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtUNIT)
        Me.GroupBox1.Controls.Add(Me.txtAMOUNT_DEFAULT)
        Me.GroupBox1.Controls.Add(Me.cboUNIT1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtBARCODE)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblDIDSTD)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 382)
        Me.GroupBox1.TabIndex = 942
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดรายการเวชภัณฑ์ที่ไม่ใช่ยาและอุปกรณ์ทางการแพทย์"
        '
        'txtCSMBS
        '
        Me.txtCSMBS.Location = New System.Drawing.Point(181, 131)
        Me.txtCSMBS.Name = "txtCSMBS"
        Me.txtCSMBS.Size = New System.Drawing.Size(204, 25)
        Me.txtCSMBS.TabIndex = 967
        Me.txtCSMBS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(74, 134)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 17)
        Me.Label12.TabIndex = 968
        Me.Label12.Text = "รหัสกรมบัญชีกลาง"
        '
        'cmdMyData
        '
        Me.cmdMyData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMyData.Image = My.Resources.Resources.a_mydata3
        Me.cmdMyData.Location = New System.Drawing.Point(392, 38)
        Me.cmdMyData.Name = "cmdMyData"
        Me.cmdMyData.Size = New System.Drawing.Size(175, 29)
        Me.cmdMyData.TabIndex = 966
        Me.cmdMyData.Text = "ค้นหาจาห MyData"
        Me.cmdMyData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMyData.UseVisualStyleBackColor = True
        '
        'txtDRUGCODE
        '
        Me.txtDRUGCODE.Location = New System.Drawing.Point(182, 71)
        Me.txtDRUGCODE.Name = "txtDRUGCODE"
        Me.txtDRUGCODE.Size = New System.Drawing.Size(204, 25)
        Me.txtDRUGCODE.TabIndex = 951
        Me.txtDRUGCODE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(51, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 17)
        Me.Label6.TabIndex = 952
        Me.Label6.Text = "รหัสที่ใช้ใน รพ. แม่ข่าย"
        '
        'ChkClaim
        '
        Me.ChkClaim.AutoSize = True
        Me.ChkClaim.Location = New System.Drawing.Point(276, 329)
        Me.ChkClaim.Name = "ChkClaim"
        Me.ChkClaim.Size = New System.Drawing.Size(54, 21)
        Me.ChkClaim.TabIndex = 947
        Me.ChkClaim.Text = "เบิกได้"
        Me.ChkClaim.UseVisualStyleBackColor = True
        Me.ChkClaim.Visible = False
        '
        'cboCHARGEITEM
        '
        Me.cboCHARGEITEM.DropDownWidth = 500
        Me.cboCHARGEITEM.FormattingEnabled = True
        Me.cboCHARGEITEM.Location = New System.Drawing.Point(263, 191)
        Me.cboCHARGEITEM.Name = "cboCHARGEITEM"
        Me.cboCHARGEITEM.Size = New System.Drawing.Size(528, 25)
        Me.cboCHARGEITEM.TabIndex = 950
        '
        'txtCHARGEITEM
        '
        Me.txtCHARGEITEM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHARGEITEM.Location = New System.Drawing.Point(181, 191)
        Me.txtCHARGEITEM.Mask = "00"
        Me.txtCHARGEITEM.Name = "txtCHARGEITEM"
        Me.txtCHARGEITEM.Size = New System.Drawing.Size(76, 25)
        Me.txtCHARGEITEM.TabIndex = 948
        Me.txtCHARGEITEM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(92, 194)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 17)
        Me.Label13.TabIndex = 949
        Me.Label13.Text = "หมวดค่าบริการ"
        '
        'txtWARNING_ALL
        '
        Me.txtWARNING_ALL.Location = New System.Drawing.Point(427, 295)
        Me.txtWARNING_ALL.Name = "txtWARNING_ALL"
        Me.txtWARNING_ALL.Size = New System.Drawing.Size(76, 25)
        Me.txtWARNING_ALL.TabIndex = 945
        Me.txtWARNING_ALL.Text = "0"
        Me.txtWARNING_ALL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(273, 299)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(124, 17)
        Me.Label9.TabIndex = 946
        Me.Label9.Text = "จำนวนที่ใช้เตือนทั้งหมด"
        '
        'txtAMOUNT_WARNING
        '
        Me.txtAMOUNT_WARNING.Location = New System.Drawing.Point(181, 295)
        Me.txtAMOUNT_WARNING.Name = "txtAMOUNT_WARNING"
        Me.txtAMOUNT_WARNING.Size = New System.Drawing.Size(76, 25)
        Me.txtAMOUNT_WARNING.TabIndex = 943
        Me.txtAMOUNT_WARNING.Text = "0"
        Me.txtAMOUNT_WARNING.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 299)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 17)
        Me.Label11.TabIndex = 944
        Me.Label11.Text = "จำนวนที่ใช้เตือนคลังยานอก"
        '
        'cmdDrugOnline
        '
        Me.cmdDrugOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugOnline.Image = My.Resources.Resources.a_merge
        Me.cmdDrugOnline.Location = New System.Drawing.Point(11, 413)
        Me.cmdDrugOnline.Name = "cmdDrugOnline"
        Me.cmdDrugOnline.Size = New System.Drawing.Size(175, 38)
        Me.cmdDrugOnline.TabIndex = 943
        Me.cmdDrugOnline.Text = "ปรับข้อมูลยาตามเครือข่าย"
        Me.cmdDrugOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDrugOnline.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(696, 413)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(123, 38)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = " บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(287, 258)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 17)
        Me.Label17.TabIndex = 977
        Me.Label17.Text = "บาท"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(497, 255)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(142, 25)
        Me.DateTimePicker1.TabIndex = 976
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(432, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 17)
        Me.Label14.TabIndex = 975
        Me.Label14.Text = "ตั้งแต่วันที่ "
        '
        'cmdAdjustPrice
        '
        Me.cmdAdjustPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdjustPrice.Image = My.Resources.Resources.a_refresh
        Me.cmdAdjustPrice.Location = New System.Drawing.Point(324, 252)
        Me.cmdAdjustPrice.Name = "cmdAdjustPrice"
        Me.cmdAdjustPrice.Size = New System.Drawing.Size(102, 29)
        Me.cmdAdjustPrice.TabIndex = 974
        Me.cmdAdjustPrice.Text = "ปรับราคาขาย"
        Me.cmdAdjustPrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAdjustPrice.UseVisualStyleBackColor = True
        '
        'txtPRICE
        '
        Me.txtPRICE.Location = New System.Drawing.Point(181, 255)
        Me.txtPRICE.Name = "txtPRICE"
        Me.txtPRICE.Size = New System.Drawing.Size(99, 25)
        Me.txtPRICE.TabIndex = 972
        Me.txtPRICE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(78, 258)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 17)
        Me.Label15.TabIndex = 973
        Me.Label15.Text = "ราคาขายต่อหน่วย"
        '
        'frmMedicalEquip2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 463)
        Me.Controls.Add(Me.cmdDrugOnline)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMedicalEquip2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดรายการเวชภัณฑ์ที่ไม่ใช่ยาและอุปกรณ์ทางการแพทย์"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAMOUNT_DEFAULT As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBARCODE As System.Windows.Forms.TextBox
    Friend WithEvents lblDIDSTD As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboUNIT1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSUBITEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWARNING_ALL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAMOUNT_WARNING As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboCHARGEITEM As System.Windows.Forms.ComboBox
    Friend WithEvents txtCHARGEITEM As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ChkClaim As System.Windows.Forms.CheckBox
    Friend WithEvents txtDRUGCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdMyData As System.Windows.Forms.Button
    Friend WithEvents cmdDrugOnline As System.Windows.Forms.Button
    Friend WithEvents txtCSMBS As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdAdjustPrice As System.Windows.Forms.Button
    Friend WithEvents txtPRICE As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
