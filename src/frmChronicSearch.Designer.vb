<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChronicSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChronicSearch))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.picPdx = New System.Windows.Forms.PictureBox()
        Me.txtTYPEDISCH = New System.Windows.Forms.MaskedTextBox()
        Me.cboTYPEDISCH = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DISCH = New System.Windows.Forms.MaskedTextBox()
        Me.cndDateDisch = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdHospRx = New System.Windows.Forms.Button()
        Me.lblHOSP_RX = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHOSP_RX = New System.Windows.Forms.MaskedTextBox()
        Me.lblHOSP_DX = New System.Windows.Forms.Label()
        Me.cmdHospDx = New System.Windows.Forms.Button()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtHOSP_DX = New System.Windows.Forms.MaskedTextBox()
        Me.txtCHRONICDESC = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCHRONIC = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_DIAG = New System.Windows.Forms.MaskedTextBox()
        Me.cmdLMP = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdNSAID = New System.Windows.Forms.Button()
        Me.cmdThaimedSelf = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdADL = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdCvdRisk = New System.Windows.Forms.Button()
        Me.cmdLabfu = New System.Windows.Forms.Button()
        Me.cmdSpecailpp = New System.Windows.Forms.Button()
        Me.cmdComservice = New System.Windows.Forms.Button()
        Me.cmdDental = New System.Windows.Forms.Button()
        Me.cmdDepression = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 265)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(818, 251)
        Me.ListView1.TabIndex = 853
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.picPdx)
        Me.GroupBox1.Controls.Add(Me.txtTYPEDISCH)
        Me.GroupBox1.Controls.Add(Me.cboTYPEDISCH)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DISCH)
        Me.GroupBox1.Controls.Add(Me.cndDateDisch)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmdHospRx)
        Me.GroupBox1.Controls.Add(Me.lblHOSP_RX)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtHOSP_RX)
        Me.GroupBox1.Controls.Add(Me.lblHOSP_DX)
        Me.GroupBox1.Controls.Add(Me.cmdHospDx)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.txtHOSP_DX)
        Me.GroupBox1.Controls.Add(Me.txtCHRONICDESC)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtCHRONIC)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.txtDATE_DIAG)
        Me.GroupBox1.Controls.Add(Me.cmdLMP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(818, 208)
        Me.GroupBox1.TabIndex = 854
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลโรคเรื้อรัง"
        '
        'picPdx
        '
        Me.picPdx.Image = My.Resources.Resources.a_error2
        Me.picPdx.Location = New System.Drawing.Point(759, 48)
        Me.picPdx.Name = "picPdx"
        Me.picPdx.Size = New System.Drawing.Size(23, 22)
        Me.picPdx.TabIndex = 890
        Me.picPdx.TabStop = False
        '
        'txtTYPEDISCH
        '
        Me.txtTYPEDISCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEDISCH.HidePromptOnLeave = True
        Me.txtTYPEDISCH.Location = New System.Drawing.Point(199, 165)
        Me.txtTYPEDISCH.Mask = "00"
        Me.txtTYPEDISCH.Name = "txtTYPEDISCH"
        Me.txtTYPEDISCH.Size = New System.Drawing.Size(46, 25)
        Me.txtTYPEDISCH.TabIndex = 6
        Me.txtTYPEDISCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEDISCH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboTYPEDISCH
        '
        Me.cboTYPEDISCH.FormattingEnabled = True
        Me.cboTYPEDISCH.Location = New System.Drawing.Point(251, 165)
        Me.cboTYPEDISCH.Name = "cboTYPEDISCH"
        Me.cboTYPEDISCH.Size = New System.Drawing.Size(362, 25)
        Me.cboTYPEDISCH.TabIndex = 888
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(30, 169)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(164, 17)
        Me.Label33.TabIndex = 887
        Me.Label33.Text = "สาเหตุการจำหน่าย/สถานะล่าสุด"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(295, 138)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(17, 25)
        Me.DateTimePicker3.TabIndex = 886
        '
        'txtDATE_DISCH
        '
        Me.txtDATE_DISCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DISCH.Location = New System.Drawing.Point(199, 138)
        Me.txtDATE_DISCH.Mask = "00/00/0000"
        Me.txtDATE_DISCH.Name = "txtDATE_DISCH"
        Me.txtDATE_DISCH.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DISCH.TabIndex = 5
        Me.txtDATE_DISCH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DISCH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DISCH.ValidatingType = GetType(Date)
        '
        'cndDateDisch
        '
        Me.cndDateDisch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cndDateDisch.Image = My.Resources.Resources.c_calenda
        Me.cndDateDisch.Location = New System.Drawing.Point(690, 24)
        Me.cndDateDisch.Name = "cndDateDisch"
        Me.cndDateDisch.Size = New System.Drawing.Size(30, 23)
        Me.cndDateDisch.TabIndex = 885
        Me.cndDateDisch.UseVisualStyleBackColor = True
        Me.cndDateDisch.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(122, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 17)
        Me.Label8.TabIndex = 883
        Me.Label8.Text = "วันที่จำหน่าย"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHospRx
        '
        Me.cmdHospRx.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospRx.Image = My.Resources.Resources.a_search
        Me.cmdHospRx.Location = New System.Drawing.Point(629, 110)
        Me.cmdHospRx.Name = "cmdHospRx"
        Me.cmdHospRx.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospRx.TabIndex = 882
        Me.cmdHospRx.UseVisualStyleBackColor = True
        '
        'lblHOSP_RX
        '
        Me.lblHOSP_RX.BackColor = System.Drawing.SystemColors.Window
        Me.lblHOSP_RX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSP_RX.Location = New System.Drawing.Point(260, 110)
        Me.lblHOSP_RX.Name = "lblHOSP_RX"
        Me.lblHOSP_RX.Size = New System.Drawing.Size(363, 24)
        Me.lblHOSP_RX.TabIndex = 881
        Me.lblHOSP_RX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(33, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(161, 17)
        Me.Label7.TabIndex = 880
        Me.Label7.Text = "สถานพยาบาลที่รับบริการประจำ"
        '
        'txtHOSP_RX
        '
        Me.txtHOSP_RX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOSP_RX.HidePromptOnLeave = True
        Me.txtHOSP_RX.Location = New System.Drawing.Point(199, 111)
        Me.txtHOSP_RX.Mask = "00000"
        Me.txtHOSP_RX.Name = "txtHOSP_RX"
        Me.txtHOSP_RX.Size = New System.Drawing.Size(55, 25)
        Me.txtHOSP_RX.TabIndex = 4
        Me.txtHOSP_RX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHOSP_RX.ValidatingType = GetType(Integer)
        '
        'lblHOSP_DX
        '
        Me.lblHOSP_DX.BackColor = System.Drawing.SystemColors.Window
        Me.lblHOSP_DX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSP_DX.Location = New System.Drawing.Point(260, 82)
        Me.lblHOSP_DX.Name = "lblHOSP_DX"
        Me.lblHOSP_DX.Size = New System.Drawing.Size(363, 24)
        Me.lblHOSP_DX.TabIndex = 877
        Me.lblHOSP_DX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDx
        '
        Me.cmdHospDx.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDx.Image = My.Resources.Resources.a_search
        Me.cmdHospDx.Location = New System.Drawing.Point(629, 80)
        Me.cmdHospDx.Name = "cmdHospDx"
        Me.cmdHospDx.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDx.TabIndex = 878
        Me.cmdHospDx.UseVisualStyleBackColor = True
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(35, 86)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(159, 17)
        Me.Label86.TabIndex = 876
        Me.Label86.Text = "สถานพยาบาลที่วินิจฉัยครั้งแรก"
        '
        'txtHOSP_DX
        '
        Me.txtHOSP_DX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOSP_DX.HidePromptOnLeave = True
        Me.txtHOSP_DX.Location = New System.Drawing.Point(199, 83)
        Me.txtHOSP_DX.Mask = "00000"
        Me.txtHOSP_DX.Name = "txtHOSP_DX"
        Me.txtHOSP_DX.Size = New System.Drawing.Size(55, 25)
        Me.txtHOSP_DX.TabIndex = 3
        Me.txtHOSP_DX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHOSP_DX.ValidatingType = GetType(Integer)
        '
        'txtCHRONICDESC
        '
        Me.txtCHRONICDESC.Location = New System.Drawing.Point(260, 54)
        Me.txtCHRONICDESC.Name = "txtCHRONICDESC"
        Me.txtCHRONICDESC.Size = New System.Drawing.Size(493, 25)
        Me.txtCHRONICDESC.TabIndex = 874
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(86, 57)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 17)
        Me.Label28.TabIndex = 872
        Me.Label28.Text = "รหัสวินิจฉัยโรคเรื้อรัง"
        '
        'txtCHRONIC
        '
        Me.txtCHRONIC.Location = New System.Drawing.Point(199, 54)
        Me.txtCHRONIC.Name = "txtCHRONIC"
        Me.txtCHRONIC.Size = New System.Drawing.Size(56, 25)
        Me.txtCHRONIC.TabIndex = 2
        Me.txtCHRONIC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(293, 27)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker2.TabIndex = 871
        '
        'txtDATE_DIAG
        '
        Me.txtDATE_DIAG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_DIAG.Location = New System.Drawing.Point(199, 27)
        Me.txtDATE_DIAG.Mask = "00/00/0000"
        Me.txtDATE_DIAG.Name = "txtDATE_DIAG"
        Me.txtDATE_DIAG.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_DIAG.TabIndex = 1
        Me.txtDATE_DIAG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_DIAG.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_DIAG.ValidatingType = GetType(Date)
        '
        'cmdLMP
        '
        Me.cmdLMP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLMP.Image = My.Resources.Resources.c_calenda
        Me.cmdLMP.Location = New System.Drawing.Point(647, 24)
        Me.cmdLMP.Name = "cmdLMP"
        Me.cmdLMP.Size = New System.Drawing.Size(30, 23)
        Me.cmdLMP.TabIndex = 870
        Me.cmdLMP.UseVisualStyleBackColor = True
        Me.cmdLMP.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(85, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 17)
        Me.Label2.TabIndex = 868
        Me.Label2.Text = "วันที่ตรวจพบครั้งแรก"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 245)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 17)
        Me.Label1.TabIndex = 891
        Me.Label1.Text = "รายการการวินิจฉัยโรคเรื้อรัง"
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(599, 524)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 17)
        Me.Label22.TabIndex = 895
        Me.Label22.Text = "จำหน่ายแล้ว"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Yellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(577, 523)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(19, 19)
        Me.Panel4.TabIndex = 894
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(695, 524)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(135, 17)
        Me.Label21.TabIndex = 893
        Me.Label21.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(673, 523)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(19, 19)
        Me.Panel3.TabIndex = 892
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 216)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 896
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListView5
        '
        Me.ListView5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(211, 91)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(554, 218)
        Me.ListView5.TabIndex = 897
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 17)
        Me.Label3.TabIndex = 891
        Me.Label3.Text = "จนท. รับผิดชอบ : "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(273, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 17)
        Me.Label4.TabIndex = 998
        Me.Label4.Text = "อสม. ที่ดูแล : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(524, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 17)
        Me.Label5.TabIndex = 999
        Me.Label5.Text = "อสค. ที่ดูแล :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(97, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 17)
        Me.Label6.TabIndex = 1000
        Me.Label6.Text = "จนท. รับผิดชอบ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(343, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 17)
        Me.Label9.TabIndex = 1001
        Me.Label9.Text = "จนท. รับผิดชอบ"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(601, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 17)
        Me.Label10.TabIndex = 1002
        Me.Label10.Text = "จนท. รับผิดชอบ"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 548)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(998, 35)
        Me.Panel1.TabIndex = 1003
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(833, 379)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 17)
        Me.Label11.TabIndex = 891
        Me.Label11.Text = "STAR Project"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdNSAID
        '
        Me.cmdNSAID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNSAID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdNSAID.Image = My.Resources.Resources.a_drug5
        Me.cmdNSAID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNSAID.Location = New System.Drawing.Point(836, 480)
        Me.cmdNSAID.Name = "cmdNSAID"
        Me.cmdNSAID.Size = New System.Drawing.Size(154, 33)
        Me.cmdNSAID.TabIndex = 1005
        Me.cmdNSAID.Text = " การใช้ COX2,NSAID"
        Me.cmdNSAID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNSAID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNSAID.UseVisualStyleBackColor = True
        '
        'cmdThaimedSelf
        '
        Me.cmdThaimedSelf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdThaimedSelf.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdThaimedSelf.Image = My.Resources.Resources.a_herb
        Me.cmdThaimedSelf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThaimedSelf.Location = New System.Drawing.Point(836, 441)
        Me.cmdThaimedSelf.Name = "cmdThaimedSelf"
        Me.cmdThaimedSelf.Size = New System.Drawing.Size(154, 33)
        Me.cmdThaimedSelf.TabIndex = 1004
        Me.cmdThaimedSelf.Text = "   ยาแผนไทยซื้อเอง"
        Me.cmdThaimedSelf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdThaimedSelf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdThaimedSelf.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.Image = My.Resources.Resources.a_vitalsign
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(836, 250)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(154, 32)
        Me.Button2.TabIndex = 997
        Me.Button2.Text = "   CHRONICFU"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdADL
        '
        Me.cmdADL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdADL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdADL.Image = My.Resources.Resources.a_walk
        Me.cmdADL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdADL.Location = New System.Drawing.Point(836, 212)
        Me.cmdADL.Name = "cmdADL"
        Me.cmdADL.Size = New System.Drawing.Size(154, 32)
        Me.cmdADL.TabIndex = 996
        Me.cmdADL.Text = "     ประเมิน ADL"
        Me.cmdADL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdADL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdADL.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_drink
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(836, 174)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 32)
        Me.Button1.TabIndex = 995
        Me.Button1.Text = "  คัดกรองแอลกอฮอร์"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdCvdRisk
        '
        Me.cmdCvdRisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCvdRisk.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdCvdRisk.Image = My.Resources.Resources.a_cvd
        Me.cmdCvdRisk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCvdRisk.Location = New System.Drawing.Point(836, 326)
        Me.cmdCvdRisk.Name = "cmdCvdRisk"
        Me.cmdCvdRisk.Size = New System.Drawing.Size(154, 32)
        Me.cmdCvdRisk.TabIndex = 994
        Me.cmdCvdRisk.Text = "     CVD Risk"
        Me.cmdCvdRisk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCvdRisk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCvdRisk.UseVisualStyleBackColor = True
        '
        'cmdLabfu
        '
        Me.cmdLabfu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLabfu.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLabfu.Image = My.Resources.Resources.a_lab1
        Me.cmdLabfu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLabfu.Location = New System.Drawing.Point(836, 288)
        Me.cmdLabfu.Name = "cmdLabfu"
        Me.cmdLabfu.Size = New System.Drawing.Size(154, 32)
        Me.cmdLabfu.TabIndex = 993
        Me.cmdLabfu.Text = "       LABFU"
        Me.cmdLabfu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLabfu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLabfu.UseVisualStyleBackColor = True
        '
        'cmdSpecailpp
        '
        Me.cmdSpecailpp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSpecailpp.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSpecailpp.Image = My.Resources.Resources.a_smoking
        Me.cmdSpecailpp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpecailpp.Location = New System.Drawing.Point(836, 136)
        Me.cmdSpecailpp.Name = "cmdSpecailpp"
        Me.cmdSpecailpp.Size = New System.Drawing.Size(154, 32)
        Me.cmdSpecailpp.TabIndex = 992
        Me.cmdSpecailpp.Text = "     คัดกรองบุหรี่"
        Me.cmdSpecailpp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSpecailpp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSpecailpp.UseVisualStyleBackColor = True
        '
        'cmdComservice
        '
        Me.cmdComservice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdComservice.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdComservice.Image = My.Resources.Resources.a_health_case
        Me.cmdComservice.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComservice.Location = New System.Drawing.Point(836, 98)
        Me.cmdComservice.Name = "cmdComservice"
        Me.cmdComservice.Size = New System.Drawing.Size(154, 32)
        Me.cmdComservice.TabIndex = 991
        Me.cmdComservice.Text = "       เยี่ยมบ้าน"
        Me.cmdComservice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComservice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdComservice.UseVisualStyleBackColor = True
        '
        'cmdDental
        '
        Me.cmdDental.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDental.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDental.Image = My.Resources.Resources.a_tooth
        Me.cmdDental.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDental.Location = New System.Drawing.Point(836, 60)
        Me.cmdDental.Name = "cmdDental"
        Me.cmdDental.Size = New System.Drawing.Size(154, 32)
        Me.cmdDental.TabIndex = 990
        Me.cmdDental.Text = "   ตรวจสุขภาพฟัน"
        Me.cmdDental.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDental.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDental.UseVisualStyleBackColor = True
        '
        'cmdDepression
        '
        Me.cmdDepression.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDepression.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDepression.Image = My.Resources.Resources.a_mental
        Me.cmdDepression.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDepression.Location = New System.Drawing.Point(836, 22)
        Me.cmdDepression.Name = "cmdDepression"
        Me.cmdDepression.Size = New System.Drawing.Size(154, 32)
        Me.cmdDepression.TabIndex = 989
        Me.cmdDepression.Text = "    คัดกรองซึมเศร้า"
        Me.cmdDepression.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDepression.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDepression.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(740, 226)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(41, 33)
        Me.cmdAdd.TabIndex = 860
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(693, 226)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(41, 33)
        Me.cmdSave.TabIndex = 858
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(786, 226)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(41, 33)
        Me.cmdDel.TabIndex = 859
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button4.Image = My.Resources.Resources.a_kidney2
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(836, 403)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(154, 32)
        Me.Button4.TabIndex = 1008
        Me.Button4.Text = "    STAR Project"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        '
        'frmChronicSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(998, 583)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdNSAID)
        Me.Controls.Add(Me.cmdThaimedSelf)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdADL)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdCvdRisk)
        Me.Controls.Add(Me.cmdLabfu)
        Me.Controls.Add(Me.cmdSpecailpp)
        Me.Controls.Add(Me.cmdComservice)
        Me.Controls.Add(Me.cmdDental)
        Me.Controls.Add(Me.cmdDepression)
        Me.Controls.Add(Me.ListView5)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmChronicSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การวินิจฉัยโรคเรื้อรัง"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picPdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents txtTYPEDISCH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboTYPEDISCH As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_DISCH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cndDateDisch As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdHospRx As System.Windows.Forms.Button
    Friend WithEvents lblHOSP_RX As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHOSP_RX As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblHOSP_DX As System.Windows.Forms.Label
    Friend WithEvents cmdHospDx As System.Windows.Forms.Button
    Public WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtHOSP_DX As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCHRONICDESC As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCHRONIC As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_DIAG As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdLMP As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdCvdRisk As System.Windows.Forms.Button
    Friend WithEvents cmdLabfu As System.Windows.Forms.Button
    Friend WithEvents cmdSpecailpp As System.Windows.Forms.Button
    Friend WithEvents cmdComservice As System.Windows.Forms.Button
    Friend WithEvents cmdDental As System.Windows.Forms.Button
    Friend WithEvents cmdDepression As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdADL As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdNSAID As System.Windows.Forms.Button
    Friend WithEvents cmdThaimedSelf As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
