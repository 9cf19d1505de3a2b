<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLABOR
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLABOR))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.txtBDATE = New System.Windows.Forms.MaskedTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdOnline = New System.Windows.Forms.Button
        Me.chkDelete = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtGA = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.picBRESULT = New System.Windows.Forms.PictureBox
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.cmdLABORSAVE = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSBORN = New System.Windows.Forms.MaskedTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLBORN = New System.Windows.Forms.MaskedTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.optBDOCTOR6 = New System.Windows.Forms.RadioButton
        Me.optBDOCTOR5 = New System.Windows.Forms.RadioButton
        Me.optBDOCTOR4 = New System.Windows.Forms.RadioButton
        Me.optBDOCTOR2 = New System.Windows.Forms.RadioButton
        Me.optBDOCTOR1 = New System.Windows.Forms.RadioButton
        Me.optBDOCTOR3 = New System.Windows.Forms.RadioButton
        Me.txtBDOCTOR = New System.Windows.Forms.MaskedTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optBTYPE6 = New System.Windows.Forms.RadioButton
        Me.optBTYPE5 = New System.Windows.Forms.RadioButton
        Me.optBTYPE4 = New System.Windows.Forms.RadioButton
        Me.optBTYPE2 = New System.Windows.Forms.RadioButton
        Me.optBTYPE1 = New System.Windows.Forms.RadioButton
        Me.optBTYPE3 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBTYPE = New System.Windows.Forms.MaskedTextBox
        Me.lblBHOSP = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdHospDeath = New System.Windows.Forms.Button
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtBHOSP = New System.Windows.Forms.MaskedTextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.optBPLACE5 = New System.Windows.Forms.RadioButton
        Me.optBPLACE4 = New System.Windows.Forms.RadioButton
        Me.optBPLACE2 = New System.Windows.Forms.RadioButton
        Me.optBPLACE1 = New System.Windows.Forms.RadioButton
        Me.optBPLACE3 = New System.Windows.Forms.RadioButton
        Me.txtBPLACE = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBRESULTDESC = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtBRESULT = New System.Windows.Forms.TextBox
        Me.cmdDATE_SERV = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lblErrorCode = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.picBRESULT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(285, 32)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker1.TabIndex = 782
        '
        'txtBDATE
        '
        Me.txtBDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBDATE.Location = New System.Drawing.Point(189, 32)
        Me.txtBDATE.Mask = "00/00/0000"
        Me.txtBDATE.Name = "txtBDATE"
        Me.txtBDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtBDATE.TabIndex = 780
        Me.txtBDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtBDATE.ValidatingType = GetType(Date)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(23, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(164, 17)
        Me.Label16.TabIndex = 779
        Me.Label16.Text = "วันที่คลอด/วันสิ้นสุดการตั้งครรภ์"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdOnline)
        Me.GroupBox1.Controls.Add(Me.chkDelete)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtGA)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.picBRESULT)
        Me.GroupBox1.Controls.Add(Me.ListView5)
        Me.GroupBox1.Controls.Add(Me.cmdLABORSAVE)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtSBORN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtLBORN)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.txtBDOCTOR)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtBTYPE)
        Me.GroupBox1.Controls.Add(Me.lblBHOSP)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdHospDeath)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.txtBHOSP)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.txtBPLACE)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtBRESULTDESC)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtBRESULT)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtBDATE)
        Me.GroupBox1.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(927, 363)
        Me.GroupBox1.TabIndex = 783
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการคลอด/สิ้นสุดการตั้งครรภ์"
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.Location = New System.Drawing.Point(707, 15)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(204, 40)
        Me.cmdOnline.TabIndex = 984
        Me.cmdOnline.Text = "ข้อมูลการคลอดในหน่วยบริการอื่น"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(731, 332)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(87, 21)
        Me.chkDelete.TabIndex = 829
        Me.chkDelete.Text = "ยกเลิกข้อมูล"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(245, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 17)
        Me.Label13.TabIndex = 828
        Me.Label13.Text = "สัปดาห์"
        '
        'txtGA
        '
        Me.txtGA.Location = New System.Drawing.Point(189, 60)
        Me.txtGA.MaxLength = 2
        Me.txtGA.Name = "txtGA"
        Me.txtGA.Size = New System.Drawing.Size(46, 25)
        Me.txtGA.TabIndex = 827
        Me.txtGA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(132, 63)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 17)
        Me.Label12.TabIndex = 826
        Me.Label12.Text = "อายุครรภ์"
        '
        'picBRESULT
        '
        Me.picBRESULT.Image = My.Resources.Resources.a_error2
        Me.picBRESULT.Location = New System.Drawing.Point(750, 88)
        Me.picBRESULT.Name = "picBRESULT"
        Me.picBRESULT.Size = New System.Drawing.Size(23, 22)
        Me.picBRESULT.TabIndex = 800
        Me.picBRESULT.TabStop = False
        '
        'ListView5
        '
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(190, 114)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(553, 180)
        Me.ListView5.TabIndex = 825
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORSAVE.Image = My.Resources.Resources.a_save
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(833, 324)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(88, 33)
        Me.cmdLABORSAVE.TabIndex = 824
        Me.cmdLABORSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdLABORSAVE, "บันทึกข้อมูลการคลอด")
        Me.cmdLABORSAVE.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(372, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 823
        Me.Label5.Text = "คน"
        '
        'txtSBORN
        '
        Me.txtSBORN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSBORN.HidePromptOnLeave = True
        Me.txtSBORN.Location = New System.Drawing.Point(337, 325)
        Me.txtSBORN.Mask = "0"
        Me.txtSBORN.Name = "txtSBORN"
        Me.txtSBORN.Size = New System.Drawing.Size(29, 25)
        Me.txtSBORN.TabIndex = 821
        Me.txtSBORN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSBORN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(251, 328)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 17)
        Me.Label6.TabIndex = 822
        Me.Label6.Text = "จำนวนเกิดไร้ชีพ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(224, 328)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 17)
        Me.Label4.TabIndex = 820
        Me.Label4.Text = "คน"
        '
        'txtLBORN
        '
        Me.txtLBORN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLBORN.HidePromptOnLeave = True
        Me.txtLBORN.Location = New System.Drawing.Point(189, 325)
        Me.txtLBORN.Mask = "0"
        Me.txtLBORN.Name = "txtLBORN"
        Me.txtLBORN.Size = New System.Drawing.Size(29, 25)
        Me.txtLBORN.TabIndex = 818
        Me.txtLBORN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLBORN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(103, 328)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 17)
        Me.Label3.TabIndex = 819
        Me.Label3.Text = "จำนวนเกิดมีชีพ"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optBDOCTOR6)
        Me.Panel2.Controls.Add(Me.optBDOCTOR5)
        Me.Panel2.Controls.Add(Me.optBDOCTOR4)
        Me.Panel2.Controls.Add(Me.optBDOCTOR2)
        Me.Panel2.Controls.Add(Me.optBDOCTOR1)
        Me.Panel2.Controls.Add(Me.optBDOCTOR3)
        Me.Panel2.Location = New System.Drawing.Point(636, 178)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(275, 141)
        Me.Panel2.TabIndex = 794
        '
        'optBDOCTOR6
        '
        Me.optBDOCTOR6.AutoSize = True
        Me.optBDOCTOR6.Location = New System.Drawing.Point(4, 120)
        Me.optBDOCTOR6.Name = "optBDOCTOR6"
        Me.optBDOCTOR6.Size = New System.Drawing.Size(71, 21)
        Me.optBDOCTOR6.TabIndex = 714
        Me.optBDOCTOR6.TabStop = True
        Me.optBDOCTOR6.Text = "6 = อื่นๆ"
        Me.optBDOCTOR6.UseVisualStyleBackColor = True
        '
        'optBDOCTOR5
        '
        Me.optBDOCTOR5.AutoSize = True
        Me.optBDOCTOR5.Location = New System.Drawing.Point(4, 98)
        Me.optBDOCTOR5.Name = "optBDOCTOR5"
        Me.optBDOCTOR5.Size = New System.Drawing.Size(93, 21)
        Me.optBDOCTOR5.TabIndex = 713
        Me.optBDOCTOR5.TabStop = True
        Me.optBDOCTOR5.Text = "5 = คลอดเอง"
        Me.optBDOCTOR5.UseVisualStyleBackColor = True
        '
        'optBDOCTOR4
        '
        Me.optBDOCTOR4.AutoSize = True
        Me.optBDOCTOR4.Location = New System.Drawing.Point(4, 74)
        Me.optBDOCTOR4.Name = "optBDOCTOR4"
        Me.optBDOCTOR4.Size = New System.Drawing.Size(133, 21)
        Me.optBDOCTOR4.TabIndex = 712
        Me.optBDOCTOR4.TabStop = True
        Me.optBDOCTOR4.Text = "4 = ผดุงครรภ์โบราณ"
        Me.optBDOCTOR4.UseVisualStyleBackColor = True
        '
        'optBDOCTOR2
        '
        Me.optBDOCTOR2.AutoSize = True
        Me.optBDOCTOR2.Location = New System.Drawing.Point(3, 26)
        Me.optBDOCTOR2.Name = "optBDOCTOR2"
        Me.optBDOCTOR2.Size = New System.Drawing.Size(92, 21)
        Me.optBDOCTOR2.TabIndex = 710
        Me.optBDOCTOR2.TabStop = True
        Me.optBDOCTOR2.Text = "2 = พยาบาล"
        Me.optBDOCTOR2.UseVisualStyleBackColor = True
        '
        'optBDOCTOR1
        '
        Me.optBDOCTOR1.AutoSize = True
        Me.optBDOCTOR1.Location = New System.Drawing.Point(3, 2)
        Me.optBDOCTOR1.Name = "optBDOCTOR1"
        Me.optBDOCTOR1.Size = New System.Drawing.Size(80, 21)
        Me.optBDOCTOR1.TabIndex = 709
        Me.optBDOCTOR1.TabStop = True
        Me.optBDOCTOR1.Text = "1 = แพทย์"
        Me.optBDOCTOR1.UseVisualStyleBackColor = True
        '
        'optBDOCTOR3
        '
        Me.optBDOCTOR3.AutoSize = True
        Me.optBDOCTOR3.Location = New System.Drawing.Point(3, 50)
        Me.optBDOCTOR3.Name = "optBDOCTOR3"
        Me.optBDOCTOR3.Size = New System.Drawing.Size(230, 21)
        Me.optBDOCTOR3.TabIndex = 711
        Me.optBDOCTOR3.TabStop = True
        Me.optBDOCTOR3.Text = "3 = เจ้าหน้าที่สาธารณสุขที่ไม่ใช่พยาบาล"
        Me.optBDOCTOR3.UseVisualStyleBackColor = True
        '
        'txtBDOCTOR
        '
        Me.txtBDOCTOR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBDOCTOR.HidePromptOnLeave = True
        Me.txtBDOCTOR.Location = New System.Drawing.Point(604, 178)
        Me.txtBDOCTOR.Mask = "0"
        Me.txtBDOCTOR.Name = "txtBDOCTOR"
        Me.txtBDOCTOR.Size = New System.Drawing.Size(29, 25)
        Me.txtBDOCTOR.TabIndex = 792
        Me.txtBDOCTOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBDOCTOR.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBTYPE6)
        Me.Panel1.Controls.Add(Me.optBTYPE5)
        Me.Panel1.Controls.Add(Me.optBTYPE4)
        Me.Panel1.Controls.Add(Me.optBTYPE2)
        Me.Panel1.Controls.Add(Me.optBTYPE1)
        Me.Panel1.Controls.Add(Me.optBTYPE3)
        Me.Panel1.Location = New System.Drawing.Point(221, 178)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(275, 141)
        Me.Panel1.TabIndex = 791
        '
        'optBTYPE6
        '
        Me.optBTYPE6.AutoSize = True
        Me.optBTYPE6.Location = New System.Drawing.Point(4, 120)
        Me.optBTYPE6.Name = "optBTYPE6"
        Me.optBTYPE6.Size = New System.Drawing.Size(144, 21)
        Me.optBTYPE6.TabIndex = 714
        Me.optBTYPE6.TabStop = True
        Me.optBTYPE6.Text = "6 = ABORTION (แท้ง)"
        Me.optBTYPE6.UseVisualStyleBackColor = True
        '
        'optBTYPE5
        '
        Me.optBTYPE5.AutoSize = True
        Me.optBTYPE5.Location = New System.Drawing.Point(4, 98)
        Me.optBTYPE5.Name = "optBTYPE5"
        Me.optBTYPE5.Size = New System.Drawing.Size(79, 21)
        Me.optBTYPE5.TabIndex = 713
        Me.optBTYPE5.TabStop = True
        Me.optBTYPE5.Text = "5 = ท่าก้น"
        Me.optBTYPE5.UseVisualStyleBackColor = True
        '
        'optBTYPE4
        '
        Me.optBTYPE4.AutoSize = True
        Me.optBTYPE4.Location = New System.Drawing.Point(4, 74)
        Me.optBTYPE4.Name = "optBTYPE4"
        Me.optBTYPE4.Size = New System.Drawing.Size(191, 21)
        Me.optBTYPE4.TabIndex = 712
        Me.optBTYPE4.TabStop = True
        Me.optBTYPE4.Text = "4 = FORCEPS (ใช้คีมช่วยคลอด)"
        Me.optBTYPE4.UseVisualStyleBackColor = True
        '
        'optBTYPE2
        '
        Me.optBTYPE2.AutoSize = True
        Me.optBTYPE2.Location = New System.Drawing.Point(3, 26)
        Me.optBTYPE2.Name = "optBTYPE2"
        Me.optBTYPE2.Size = New System.Drawing.Size(167, 21)
        Me.optBTYPE2.TabIndex = 710
        Me.optBTYPE2.TabStop = True
        Me.optBTYPE2.Text = "2 = CESAREAN (ผ่าคลอด)"
        Me.optBTYPE2.UseVisualStyleBackColor = True
        '
        'optBTYPE1
        '
        Me.optBTYPE1.AutoSize = True
        Me.optBTYPE1.Location = New System.Drawing.Point(3, 2)
        Me.optBTYPE1.Name = "optBTYPE1"
        Me.optBTYPE1.Size = New System.Drawing.Size(180, 21)
        Me.optBTYPE1.TabIndex = 709
        Me.optBTYPE1.TabStop = True
        Me.optBTYPE1.Text = "1 = NORMAL (คลอดเองปกติ)"
        Me.optBTYPE1.UseVisualStyleBackColor = True
        '
        'optBTYPE3
        '
        Me.optBTYPE3.AutoSize = True
        Me.optBTYPE3.Location = New System.Drawing.Point(3, 50)
        Me.optBTYPE3.Name = "optBTYPE3"
        Me.optBTYPE3.Size = New System.Drawing.Size(269, 21)
        Me.optBTYPE3.TabIndex = 711
        Me.optBTYPE3.TabStop = True
        Me.optBTYPE3.Text = "3 = VACCUUM (ใช้เครื่องสูญญากาศช่วยคลอด)"
        Me.optBTYPE3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(503, 182)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 17)
        Me.Label2.TabIndex = 793
        Me.Label2.Text = "ประเภทผู้ทำคลอด"
        '
        'txtBTYPE
        '
        Me.txtBTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBTYPE.HidePromptOnLeave = True
        Me.txtBTYPE.Location = New System.Drawing.Point(189, 178)
        Me.txtBTYPE.Mask = "0"
        Me.txtBTYPE.Name = "txtBTYPE"
        Me.txtBTYPE.Size = New System.Drawing.Size(29, 25)
        Me.txtBTYPE.TabIndex = 789
        Me.txtBTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBTYPE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblBHOSP
        '
        Me.lblBHOSP.BackColor = System.Drawing.SystemColors.Window
        Me.lblBHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBHOSP.Location = New System.Drawing.Point(240, 145)
        Me.lblBHOSP.Name = "lblBHOSP"
        Me.lblBHOSP.Size = New System.Drawing.Size(363, 24)
        Me.lblBHOSP.TabIndex = 816
        Me.lblBHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 181)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 17)
        Me.Label1.TabIndex = 790
        Me.Label1.Text = "วิธีคลอด/สิ้นสุดการตั้งครรภ์"
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(610, 145)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 817
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(52, 148)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(135, 17)
        Me.Label86.TabIndex = 815
        Me.Label86.Text = "รหัสสถานพยาบาลที่คลอด"
        '
        'txtBHOSP
        '
        Me.txtBHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBHOSP.HidePromptOnLeave = True
        Me.txtBHOSP.Location = New System.Drawing.Point(189, 146)
        Me.txtBHOSP.Mask = "00000"
        Me.txtBHOSP.Name = "txtBHOSP"
        Me.txtBHOSP.Size = New System.Drawing.Size(45, 25)
        Me.txtBHOSP.TabIndex = 814
        Me.txtBHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBHOSP.ValidatingType = GetType(Integer)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optBPLACE5)
        Me.Panel3.Controls.Add(Me.optBPLACE4)
        Me.Panel3.Controls.Add(Me.optBPLACE2)
        Me.Panel3.Controls.Add(Me.optBPLACE1)
        Me.Panel3.Controls.Add(Me.optBPLACE3)
        Me.Panel3.Location = New System.Drawing.Point(221, 116)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(631, 22)
        Me.Panel3.TabIndex = 788
        '
        'optBPLACE5
        '
        Me.optBPLACE5.AutoSize = True
        Me.optBPLACE5.Location = New System.Drawing.Point(393, 2)
        Me.optBPLACE5.Name = "optBPLACE5"
        Me.optBPLACE5.Size = New System.Drawing.Size(71, 21)
        Me.optBPLACE5.TabIndex = 713
        Me.optBPLACE5.TabStop = True
        Me.optBPLACE5.Text = "5 = อื่นๆ"
        Me.optBPLACE5.UseVisualStyleBackColor = True
        '
        'optBPLACE4
        '
        Me.optBPLACE4.AutoSize = True
        Me.optBPLACE4.Location = New System.Drawing.Point(281, 2)
        Me.optBPLACE4.Name = "optBPLACE4"
        Me.optBPLACE4.Size = New System.Drawing.Size(104, 21)
        Me.optBPLACE4.TabIndex = 712
        Me.optBPLACE4.TabStop = True
        Me.optBPLACE4.Text = "4 = ระหว่างทาง"
        Me.optBPLACE4.UseVisualStyleBackColor = True
        '
        'optBPLACE2
        '
        Me.optBPLACE2.AutoSize = True
        Me.optBPLACE2.Location = New System.Drawing.Point(116, 2)
        Me.optBPLACE2.Name = "optBPLACE2"
        Me.optBPLACE2.Size = New System.Drawing.Size(85, 21)
        Me.optBPLACE2.TabIndex = 710
        Me.optBPLACE2.TabStop = True
        Me.optBPLACE2.Text = "2 = รพ.สต."
        Me.optBPLACE2.UseVisualStyleBackColor = True
        '
        'optBPLACE1
        '
        Me.optBPLACE1.AutoSize = True
        Me.optBPLACE1.Location = New System.Drawing.Point(3, 2)
        Me.optBPLACE1.Name = "optBPLACE1"
        Me.optBPLACE1.Size = New System.Drawing.Size(108, 21)
        Me.optBPLACE1.TabIndex = 709
        Me.optBPLACE1.TabStop = True
        Me.optBPLACE1.Text = "1 = โรงพยาบาล"
        Me.optBPLACE1.UseVisualStyleBackColor = True
        '
        'optBPLACE3
        '
        Me.optBPLACE3.AutoSize = True
        Me.optBPLACE3.Location = New System.Drawing.Point(205, 2)
        Me.optBPLACE3.Name = "optBPLACE3"
        Me.optBPLACE3.Size = New System.Drawing.Size(71, 21)
        Me.optBPLACE3.TabIndex = 711
        Me.optBPLACE3.TabStop = True
        Me.optBPLACE3.Text = "3 = บ้าน"
        Me.optBPLACE3.UseVisualStyleBackColor = True
        '
        'txtBPLACE
        '
        Me.txtBPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBPLACE.HidePromptOnLeave = True
        Me.txtBPLACE.Location = New System.Drawing.Point(189, 116)
        Me.txtBPLACE.Mask = "0"
        Me.txtBPLACE.Name = "txtBPLACE"
        Me.txtBPLACE.Size = New System.Drawing.Size(29, 25)
        Me.txtBPLACE.TabIndex = 786
        Me.txtBPLACE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBPLACE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(115, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 17)
        Me.Label9.TabIndex = 787
        Me.Label9.Text = "สถานที่คลอด"
        '
        'txtBRESULTDESC
        '
        Me.txtBRESULTDESC.Location = New System.Drawing.Point(251, 88)
        Me.txtBRESULTDESC.Name = "txtBRESULTDESC"
        Me.txtBRESULTDESC.Size = New System.Drawing.Size(493, 25)
        Me.txtBRESULTDESC.TabIndex = 785
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(27, 91)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(160, 17)
        Me.Label28.TabIndex = 783
        Me.Label28.Text = "ผลสิ้นสุดการตั้งครรภ์ (ICD 10)"
        '
        'txtBRESULT
        '
        Me.txtBRESULT.Location = New System.Drawing.Point(189, 88)
        Me.txtBRESULT.Name = "txtBRESULT"
        Me.txtBRESULT.Size = New System.Drawing.Size(56, 25)
        Me.txtBRESULT.TabIndex = 784
        Me.txtBRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_SERV.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(547, 35)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_SERV.TabIndex = 781
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        Me.cmdDATE_SERV.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 403)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(93, 17)
        Me.Label42.TabIndex = 785
        Me.Label42.Text = "ข้อมูลบุตรที่คลอด"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 423)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(927, 168)
        Me.ListView1.TabIndex = 784
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(892, 381)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 799
        Me.ToolTip1.SetToolTip(Me.cmdDel, "ลบข้อมูลบุตร")
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(845, 381)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 798
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "เพิ่มข้อมูลบุตร")
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(14, 381)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 886
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmLABOR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 611)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLABOR"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการสิ้นสุดการตั้งครรภ์"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picBRESULT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_SERV As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBRESULTDESC As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtBRESULT As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optBPLACE5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSBORN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLBORN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optBDOCTOR6 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBDOCTOR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBTYPE6 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblBHOSP As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Public WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtBHOSP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdLABORSAVE As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents picBRESULT As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtGA As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
End Class
