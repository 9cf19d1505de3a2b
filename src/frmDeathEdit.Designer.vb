<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeathEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeathEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupDeath = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmdCDEATH = New System.Windows.Forms.Button()
        Me.cmdODISEASE = New System.Windows.Forms.Button()
        Me.cmdCDEATH_D = New System.Windows.Forms.Button()
        Me.cmdCDEATH_C = New System.Windows.Forms.Button()
        Me.cmdCDEATH_B = New System.Windows.Forms.Button()
        Me.cmdCDEATH_A = New System.Windows.Forms.Button()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.lblHOSPDEATH = New System.Windows.Forms.Label()
        Me.txtDDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.txtHOSPDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optPDEATH2 = New System.Windows.Forms.RadioButton()
        Me.optPDEATH1 = New System.Windows.Forms.RadioButton()
        Me.txtPDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.optPREGDEATH9 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH4 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH3 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH2 = New System.Windows.Forms.RadioButton()
        Me.optPREGDEATH1 = New System.Windows.Forms.RadioButton()
        Me.txtPREGDEATH = New System.Windows.Forms.MaskedTextBox()
        Me.lblCDEATH = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtCDEATH = New System.Windows.Forms.TextBox()
        Me.lblODISEASE = New System.Windows.Forms.Label()
        Me.txtODISEASE = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblCDEATH_D = New System.Windows.Forms.Label()
        Me.txtCDEATH_D = New System.Windows.Forms.TextBox()
        Me.lblCDEATH_C = New System.Windows.Forms.Label()
        Me.txtCDEATH_C = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblCDEATH_B = New System.Windows.Forms.Label()
        Me.txtCDEATH_B = New System.Windows.Forms.TextBox()
        Me.lblCDEATH_A = New System.Windows.Forms.Label()
        Me.txtCDEATH_A = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmdSaveDeath = New System.Windows.Forms.Button()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupDeath.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GroupBox1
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
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(692, 115)
        Me.GroupBox1.TabIndex = 803
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูล"
        'txtAGE
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtBIRTH
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtSex
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        'txtPID
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(314, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        'txtName
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Location = New System.Drawing.Point(343, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtHN
        Me.txtHN.Location = New System.Drawing.Point(531, 24)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(477, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        'txtLName
        Me.txtLName.Location = New System.Drawing.Point(531, 52)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        'txtCID
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 48)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 29)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        'GroupDeath
        Me.GroupDeath.Controls.Add(Me.Button4)
        Me.GroupDeath.Controls.Add(Me.txtPROVIDER)
        Me.GroupDeath.Controls.Add(Me.cboPROVIDER)
        Me.GroupDeath.Controls.Add(Me.Label35)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH)
        Me.GroupDeath.Controls.Add(Me.cmdODISEASE)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.cmdCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.DateTimePicker7)
        Me.GroupDeath.Controls.Add(Me.lblHOSPDEATH)
        Me.GroupDeath.Controls.Add(Me.txtDDEATH)
        Me.GroupDeath.Controls.Add(Me.txtHOSPDEATH)
        Me.GroupDeath.Controls.Add(Me.Label87)
        Me.GroupDeath.Controls.Add(Me.Label86)
        Me.GroupDeath.Controls.Add(Me.cmdHospDeath)
        Me.GroupDeath.Controls.Add(Me.Panel1)
        Me.GroupDeath.Controls.Add(Me.txtPDEATH)
        Me.GroupDeath.Controls.Add(Me.Label46)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH9)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH4)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH3)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH2)
        Me.GroupDeath.Controls.Add(Me.optPREGDEATH1)
        Me.GroupDeath.Controls.Add(Me.txtPREGDEATH)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH)
        Me.GroupDeath.Controls.Add(Me.Label45)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH)
        Me.GroupDeath.Controls.Add(Me.lblODISEASE)
        Me.GroupDeath.Controls.Add(Me.txtODISEASE)
        Me.GroupDeath.Controls.Add(Me.Label43)
        Me.GroupDeath.Controls.Add(Me.Label44)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_D)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_C)
        Me.GroupDeath.Controls.Add(Me.Label39)
        Me.GroupDeath.Controls.Add(Me.Label40)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_B)
        Me.GroupDeath.Controls.Add(Me.lblCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.txtCDEATH_A)
        Me.GroupDeath.Controls.Add(Me.Label34)
        Me.GroupDeath.Controls.Add(Me.Label33)
        Me.GroupDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupDeath.Location = New System.Drawing.Point(12, 133)
        Me.GroupDeath.Name = "GroupDeath"
        Me.GroupDeath.Size = New System.Drawing.Size(821, 407)
        Me.GroupDeath.TabIndex = 804
        Me.GroupDeath.TabStop = False
        Me.GroupDeath.Text = "บันทึกข้อมูลการเสียชีวิต"
        'Button4
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Image = My.Resources.Resources.nhso1
        Me.Button4.Location = New System.Drawing.Point(692, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(123, 40)
        Me.Button4.TabIndex = 895
        Me.Button4.Text = "ข้อมูลประวัติสิทธิ"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = True
        'txtPROVIDER
        Me.txtPROVIDER.Location = New System.Drawing.Point(207, 357)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(99, 25)
        Me.txtPROVIDER.TabIndex = 611
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPROVIDER, "PROVIDER")
        'cboPROVIDER
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(312, 357)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(327, 25)
        Me.cboPROVIDER.TabIndex = 668
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(44, 360)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(154, 17)
        Me.Label35.TabIndex = 667
        Me.Label35.Text = "ผู้ให้การวินิจฉัยสาเหตุการตาย"
        'cmdCDEATH
        Me.cmdCDEATH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCDEATH.Image = My.Resources.Resources.a_search
        Me.cmdCDEATH.Location = New System.Drawing.Point(766, 212)
        Me.cmdCDEATH.Name = "cmdCDEATH"
        Me.cmdCDEATH.Size = New System.Drawing.Size(33, 27)
        Me.cmdCDEATH.TabIndex = 666
        Me.cmdCDEATH.UseVisualStyleBackColor = True
        'cmdODISEASE
        Me.cmdODISEASE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdODISEASE.Image = My.Resources.Resources.a_search
        Me.cmdODISEASE.Location = New System.Drawing.Point(766, 182)
        Me.cmdODISEASE.Name = "cmdODISEASE"
        Me.cmdODISEASE.Size = New System.Drawing.Size(33, 27)
        Me.cmdODISEASE.TabIndex = 665
        Me.cmdODISEASE.UseVisualStyleBackColor = True
        'cmdCDEATH_D
        Me.cmdCDEATH_D.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCDEATH_D.Image = My.Resources.Resources.a_search
        Me.cmdCDEATH_D.Location = New System.Drawing.Point(766, 151)
        Me.cmdCDEATH_D.Name = "cmdCDEATH_D"
        Me.cmdCDEATH_D.Size = New System.Drawing.Size(33, 27)
        Me.cmdCDEATH_D.TabIndex = 664
        Me.cmdCDEATH_D.UseVisualStyleBackColor = True
        'cmdCDEATH_C
        Me.cmdCDEATH_C.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCDEATH_C.Image = My.Resources.Resources.a_search
        Me.cmdCDEATH_C.Location = New System.Drawing.Point(766, 121)
        Me.cmdCDEATH_C.Name = "cmdCDEATH_C"
        Me.cmdCDEATH_C.Size = New System.Drawing.Size(33, 27)
        Me.cmdCDEATH_C.TabIndex = 663
        Me.cmdCDEATH_C.UseVisualStyleBackColor = True
        'cmdCDEATH_B
        Me.cmdCDEATH_B.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCDEATH_B.Image = My.Resources.Resources.a_search
        Me.cmdCDEATH_B.Location = New System.Drawing.Point(766, 91)
        Me.cmdCDEATH_B.Name = "cmdCDEATH_B"
        Me.cmdCDEATH_B.Size = New System.Drawing.Size(33, 27)
        Me.cmdCDEATH_B.TabIndex = 662
        Me.cmdCDEATH_B.UseVisualStyleBackColor = True
        'cmdCDEATH_A
        Me.cmdCDEATH_A.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCDEATH_A.Image = My.Resources.Resources.a_search
        Me.cmdCDEATH_A.Location = New System.Drawing.Point(766, 60)
        Me.cmdCDEATH_A.Name = "cmdCDEATH_A"
        Me.cmdCDEATH_A.Size = New System.Drawing.Size(33, 27)
        Me.cmdCDEATH_A.TabIndex = 661
        Me.cmdCDEATH_A.UseVisualStyleBackColor = True
        'DateTimePicker7
        Me.DateTimePicker7.Location = New System.Drawing.Point(301, 33)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker7.TabIndex = 610
        Me.DateTimePicker7.Visible = False
        'lblHOSPDEATH
        Me.lblHOSPDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHOSPDEATH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHOSPDEATH.Location = New System.Drawing.Point(275, 327)
        Me.lblHOSPDEATH.Name = "lblHOSPDEATH"
        Me.lblHOSPDEATH.Size = New System.Drawing.Size(352, 24)
        Me.lblHOSPDEATH.TabIndex = 659
        Me.lblHOSPDEATH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtDDEATH
        Me.txtDDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDDEATH.Location = New System.Drawing.Point(207, 32)
        Me.txtDDEATH.Mask = "00/00/0000"
        Me.txtDDEATH.Name = "txtDDEATH"
        Me.txtDDEATH.Size = New System.Drawing.Size(90, 25)
        Me.txtDDEATH.TabIndex = 602
        Me.txtDDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDDEATH, "DDEATH")
        Me.txtDDEATH.ValidatingType = GetType(Date)
        'txtHOSPDEATH
        Me.txtHOSPDEATH.HidePromptOnLeave = True
        Me.txtHOSPDEATH.Location = New System.Drawing.Point(207, 327)
        Me.txtHOSPDEATH.Mask = "00000"
        Me.txtHOSPDEATH.Name = "txtHOSPDEATH"
        Me.txtHOSPDEATH.Size = New System.Drawing.Size(63, 25)
        Me.txtHOSPDEATH.TabIndex = 601
        Me.txtHOSPDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtHOSPDEATH, "HOSPDEATH")
        Me.txtHOSPDEATH.ValidatingType = GetType(Integer)
        'Label87
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(130, 36)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(68, 17)
        Me.Label87.TabIndex = 608
        Me.Label87.Text = "วันที่เสียชีวิต"
        'Label86
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(74, 331)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(124, 17)
        Me.Label86.TabIndex = 658
        Me.Label86.Text = "สถานพยาบาลที่เสียชีวิต"
        'cmdHospDeath
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(633, 326)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 660
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Controls.Add(Me.optPDEATH2)
        Me.Panel1.Controls.Add(Me.optPDEATH1)
        Me.Panel1.Location = New System.Drawing.Point(266, 294)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(407, 30)
        Me.Panel1.TabIndex = 616
        'optPDEATH2
        Me.optPDEATH2.AutoSize = True
        Me.optPDEATH2.Location = New System.Drawing.Point(170, 3)
        Me.optPDEATH2.Name = "optPDEATH2"
        Me.optPDEATH2.Size = New System.Drawing.Size(142, 21)
        Me.optPDEATH2.TabIndex = 618
        Me.optPDEATH2.TabStop = True
        Me.optPDEATH2.Text = "2 = นอกสถานพยาบาล"
        Me.optPDEATH2.UseVisualStyleBackColor = True
        'optPDEATH1
        Me.optPDEATH1.AutoSize = True
        Me.optPDEATH1.Location = New System.Drawing.Point(3, 3)
        Me.optPDEATH1.Name = "optPDEATH1"
        Me.optPDEATH1.Size = New System.Drawing.Size(133, 21)
        Me.optPDEATH1.TabIndex = 617
        Me.optPDEATH1.TabStop = True
        Me.optPDEATH1.Text = "1 = ในสถานพยาบาล"
        Me.optPDEATH1.UseVisualStyleBackColor = True
        'txtPDEATH
        Me.txtPDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPDEATH.Location = New System.Drawing.Point(207, 296)
        Me.txtPDEATH.Mask = "0"
        Me.txtPDEATH.Name = "txtPDEATH"
        Me.txtPDEATH.Size = New System.Drawing.Size(40, 25)
        Me.txtPDEATH.TabIndex = 610
        Me.txtPDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtPDEATH, "PDEATH")
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(116, 299)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(82, 17)
        Me.Label46.TabIndex = 615
        Me.Label46.Text = "สถานที่เสียชีวิต"
        'optPREGDEATH9
        Me.optPREGDEATH9.AutoSize = True
        Me.optPREGDEATH9.Location = New System.Drawing.Point(558, 269)
        Me.optPREGDEATH9.Name = "optPREGDEATH9"
        Me.optPREGDEATH9.Size = New System.Drawing.Size(89, 21)
        Me.optPREGDEATH9.TabIndex = 613
        Me.optPREGDEATH9.TabStop = True
        Me.optPREGDEATH9.Text = "9 = ไม่ทราบ"
        Me.optPREGDEATH9.UseVisualStyleBackColor = True
        'optPREGDEATH4
        Me.optPREGDEATH4.AutoSize = True
        Me.optPREGDEATH4.Location = New System.Drawing.Point(435, 269)
        Me.optPREGDEATH4.Name = "optPREGDEATH4"
        Me.optPREGDEATH4.Size = New System.Drawing.Size(79, 21)
        Me.optPREGDEATH4.TabIndex = 612
        Me.optPREGDEATH4.TabStop = True
        Me.optPREGDEATH4.Text = "4 = ผู้ชาย"
        Me.optPREGDEATH4.UseVisualStyleBackColor = True
        'optPREGDEATH3
        Me.optPREGDEATH3.AutoSize = True
        Me.optPREGDEATH3.Location = New System.Drawing.Point(269, 269)
        Me.optPREGDEATH3.Name = "optPREGDEATH3"
        Me.optPREGDEATH3.Size = New System.Drawing.Size(101, 21)
        Me.optPREGDEATH3.TabIndex = 611
        Me.optPREGDEATH3.TabStop = True
        Me.optPREGDEATH3.Text = "3 = ไม่ตั้งครรภ์"
        Me.optPREGDEATH3.UseVisualStyleBackColor = True
        'optPREGDEATH2
        Me.optPREGDEATH2.AutoSize = True
        Me.optPREGDEATH2.Location = New System.Drawing.Point(435, 245)
        Me.optPREGDEATH2.Name = "optPREGDEATH2"
        Me.optPREGDEATH2.Size = New System.Drawing.Size(288, 21)
        Me.optPREGDEATH2.TabIndex = 609
        Me.optPREGDEATH2.TabStop = True
        Me.optPREGDEATH2.Text = "2 = เสียชีวิตระหว่างคลอดหรือหลังคลอดภายใน 42 วัน"
        Me.optPREGDEATH2.UseVisualStyleBackColor = True
        'optPREGDEATH1
        Me.optPREGDEATH1.AutoSize = True
        Me.optPREGDEATH1.Location = New System.Drawing.Point(268, 245)
        Me.optPREGDEATH1.Name = "optPREGDEATH1"
        Me.optPREGDEATH1.Size = New System.Drawing.Size(162, 21)
        Me.optPREGDEATH1.TabIndex = 610
        Me.optPREGDEATH1.TabStop = True
        Me.optPREGDEATH1.Text = "1 = เสียชีวิตระหว่างตั้งครรภ์"
        Me.optPREGDEATH1.UseVisualStyleBackColor = True
        'txtPREGDEATH
        Me.txtPREGDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPREGDEATH.Location = New System.Drawing.Point(207, 244)
        Me.txtPREGDEATH.Mask = "0"
        Me.txtPREGDEATH.Name = "txtPREGDEATH"
        Me.txtPREGDEATH.Size = New System.Drawing.Size(40, 25)
        Me.txtPREGDEATH.TabIndex = 609
        Me.txtPREGDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPREGDEATH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtPREGDEATH, "PREGDEATH")
        'lblCDEATH
        Me.lblCDEATH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCDEATH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH.Location = New System.Drawing.Point(266, 213)
        Me.lblCDEATH.Name = "lblCDEATH"
        Me.lblCDEATH.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH.TabIndex = 569
        Me.lblCDEATH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(68, 247)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 17)
        Me.Label45.TabIndex = 608
        Me.Label45.Text = "การตั้งครรภ์และการคลอด"
        'txtCDEATH
        Me.txtCDEATH.Location = New System.Drawing.Point(207, 214)
        Me.txtCDEATH.Name = "txtCDEATH"
        Me.txtCDEATH.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH.TabIndex = 608
        Me.txtCDEATH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCDEATH, "CDEATH")
        'lblODISEASE
        Me.lblODISEASE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblODISEASE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblODISEASE.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblODISEASE.Location = New System.Drawing.Point(266, 183)
        Me.lblODISEASE.Name = "lblODISEASE"
        Me.lblODISEASE.Size = New System.Drawing.Size(494, 24)
        Me.lblODISEASE.TabIndex = 567
        Me.lblODISEASE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtODISEASE
        Me.txtODISEASE.Location = New System.Drawing.Point(207, 184)
        Me.txtODISEASE.Name = "txtODISEASE"
        Me.txtODISEASE.Size = New System.Drawing.Size(56, 25)
        Me.txtODISEASE.TabIndex = 607
        Me.txtODISEASE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtODISEASE, "ODISEASE")
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(120, 218)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(78, 17)
        Me.Label43.TabIndex = 565
        Me.Label43.Text = "สาเหตุการตาย"
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 187)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(186, 17)
        Me.Label44.TabIndex = 564
        Me.Label44.Text = "รหัสโรคหรือภาวะอื่นที่เป็นสาเหตุหนุน"
        'lblCDEATH_D
        Me.lblCDEATH_D.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCDEATH_D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_D.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_D.Location = New System.Drawing.Point(266, 151)
        Me.lblCDEATH_D.Name = "lblCDEATH_D"
        Me.lblCDEATH_D.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_D.TabIndex = 563
        Me.lblCDEATH_D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtCDEATH_D
        Me.txtCDEATH_D.Location = New System.Drawing.Point(207, 152)
        Me.txtCDEATH_D.Name = "txtCDEATH_D"
        Me.txtCDEATH_D.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_D.TabIndex = 606
        Me.txtCDEATH_D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCDEATH_D, "CDEATH_D")
        'lblCDEATH_C
        Me.lblCDEATH_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCDEATH_C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_C.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_C.Location = New System.Drawing.Point(266, 121)
        Me.lblCDEATH_C.Name = "lblCDEATH_C"
        Me.lblCDEATH_C.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_C.TabIndex = 561
        Me.lblCDEATH_C.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtCDEATH_C
        Me.txtCDEATH_C.Location = New System.Drawing.Point(207, 122)
        Me.txtCDEATH_C.Name = "txtCDEATH_C"
        Me.txtCDEATH_C.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_C.TabIndex = 605
        Me.txtCDEATH_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCDEATH_C, "CDEATH_C")
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(59, 155)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(139, 17)
        Me.Label39.TabIndex = 559
        Me.Label39.Text = "โรคที่เป็นสาเหตุการตาย  D"
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(60, 125)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(138, 17)
        Me.Label40.TabIndex = 558
        Me.Label40.Text = "โรคที่เป็นสาเหตุการตาย  C"
        'lblCDEATH_B
        Me.lblCDEATH_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCDEATH_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_B.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_B.Location = New System.Drawing.Point(266, 91)
        Me.lblCDEATH_B.Name = "lblCDEATH_B"
        Me.lblCDEATH_B.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_B.TabIndex = 557
        Me.lblCDEATH_B.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtCDEATH_B
        Me.txtCDEATH_B.Location = New System.Drawing.Point(207, 92)
        Me.txtCDEATH_B.Name = "txtCDEATH_B"
        Me.txtCDEATH_B.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_B.TabIndex = 604
        Me.txtCDEATH_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCDEATH_B, "CDEATH_B")
        'lblCDEATH_A
        Me.lblCDEATH_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCDEATH_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCDEATH_A.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCDEATH_A.Location = New System.Drawing.Point(266, 61)
        Me.lblCDEATH_A.Name = "lblCDEATH_A"
        Me.lblCDEATH_A.Size = New System.Drawing.Size(494, 24)
        Me.lblCDEATH_A.TabIndex = 555
        Me.lblCDEATH_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtCDEATH_A
        Me.txtCDEATH_A.Location = New System.Drawing.Point(207, 62)
        Me.txtCDEATH_A.Name = "txtCDEATH_A"
        Me.txtCDEATH_A.Size = New System.Drawing.Size(56, 25)
        Me.txtCDEATH_A.TabIndex = 603
        Me.txtCDEATH_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCDEATH_A, "CDEATH_A")
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(61, 95)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 17)
        Me.Label34.TabIndex = 552
        Me.Label34.Text = "โรคที่เป็นสาเหตุการตาย  B"
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(60, 65)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(138, 17)
        Me.Label33.TabIndex = 550
        Me.Label33.Text = "โรคที่เป็นสาเหตุการตาย  A"
        'cmdSaveDeath
        Me.cmdSaveDeath.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSaveDeath.Image = My.Resources.Resources.a_save
        Me.cmdSaveDeath.Location = New System.Drawing.Point(710, 546)
        Me.cmdSaveDeath.Name = "cmdSaveDeath"
        Me.cmdSaveDeath.Size = New System.Drawing.Size(123, 40)
        Me.cmdSaveDeath.TabIndex = 656
        Me.cmdSaveDeath.Text = "บันทึก"
        Me.cmdSaveDeath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveDeath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSaveDeath.UseVisualStyleBackColor = True
        'chkDelete
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDelete.ForeColor = System.Drawing.Color.Crimson
        Me.chkDelete.Location = New System.Drawing.Point(600, 558)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(87, 21)
        Me.chkDelete.TabIndex = 805
        Me.chkDelete.Text = "ยกเลิกข้อมูล"
        Me.chkDelete.UseVisualStyleBackColor = True
        'lblErrorCode
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 546)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 810
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ToolTip1
        Me.ToolTip1.IsBalloon = True
        'PictureBox1
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(724, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 665
        Me.PictureBox1.TabStop = False
        'frmDeathEdit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 598)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.GroupDeath)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSaveDeath)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDeathEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึก แก้ไข ข้อมูลผู้เสียชีวิต"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupDeath.ResumeLayout(False)
        Me.GroupDeath.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupDeath As System.Windows.Forms.GroupBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmdCDEATH As System.Windows.Forms.Button
    Friend WithEvents cmdODISEASE As System.Windows.Forms.Button
    Friend WithEvents cmdCDEATH_D As System.Windows.Forms.Button
    Friend WithEvents cmdCDEATH_C As System.Windows.Forms.Button
    Friend WithEvents cmdCDEATH_B As System.Windows.Forms.Button
    Friend WithEvents cmdCDEATH_A As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHOSPDEATH As System.Windows.Forms.Label
    Friend WithEvents txtDDEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHOSPDEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Public WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optPDEATH2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPDEATH1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPDEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents optPREGDEATH9 As System.Windows.Forms.RadioButton
    Friend WithEvents optPREGDEATH4 As System.Windows.Forms.RadioButton
    Friend WithEvents optPREGDEATH3 As System.Windows.Forms.RadioButton
    Friend WithEvents optPREGDEATH2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPREGDEATH1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPREGDEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblCDEATH As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtCDEATH As System.Windows.Forms.TextBox
    Friend WithEvents lblODISEASE As System.Windows.Forms.Label
    Friend WithEvents txtODISEASE As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblCDEATH_D As System.Windows.Forms.Label
    Friend WithEvents txtCDEATH_D As System.Windows.Forms.TextBox
    Friend WithEvents lblCDEATH_C As System.Windows.Forms.Label
    Friend WithEvents txtCDEATH_C As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblCDEATH_B As System.Windows.Forms.Label
    Friend WithEvents txtCDEATH_B As System.Windows.Forms.TextBox
    Friend WithEvents lblCDEATH_A As System.Windows.Forms.Label
    Friend WithEvents txtCDEATH_A As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveDeath As System.Windows.Forms.Button
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
