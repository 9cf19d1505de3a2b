<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCard))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtINSTYPE_OLD = New System.Windows.Forms.TextBox()
        Me.cmdCardSave = New System.Windows.Forms.Button()
        Me.cmdSearchSUB = New System.Windows.Forms.Button()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.txtSUB = New System.Windows.Forms.MaskedTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.txtMAIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.txtEXPIREDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.txtSTARTDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cboINSTYPE_OLD = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtINSID = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmdSearchMAIN = New System.Windows.Forms.Button()
        Me.cmdCld6 = New System.Windows.Forms.Button()
        Me.cndCld5 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdRight = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtAGE)
        Me.GroupBox2.Controls.Add(Me.txtBIRTH)
        Me.GroupBox2.Controls.Add(Me.txtSex)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPID)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.txtHN)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtLName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtCID)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(719, 115)
        Me.GroupBox2.TabIndex = 843
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลบุคคล"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.Text = "   "
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Location = New System.Drawing.Point(127, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(498, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 17)
        Me.Label1.TabIndex = 661
        Me.Label1.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(265, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(96, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(127, 21)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(314, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 658
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Location = New System.Drawing.Point(343, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(531, 24)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(477, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 656
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(531, 52)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 654
        Me.Label10.Text = "เลขที่บัตรประชาชน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 652
        Me.Label3.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(127, 48)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 29)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtINSTYPE_OLD)
        Me.GroupBox1.Controls.Add(Me.cmdCardSave)
        Me.GroupBox1.Controls.Add(Me.cmdSearchSUB)
        Me.GroupBox1.Controls.Add(Me.lblSUB)
        Me.GroupBox1.Controls.Add(Me.txtSUB)
        Me.GroupBox1.Controls.Add(Me.Label63)
        Me.GroupBox1.Controls.Add(Me.lblMAIN)
        Me.GroupBox1.Controls.Add(Me.txtMAIN)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox1.Controls.Add(Me.txtEXPIREDATE)
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox1.Controls.Add(Me.txtSTARTDATE)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.cboINSTYPE_OLD)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Controls.Add(Me.txtINSID)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.txtINSTYPE_NEW)
        Me.GroupBox1.Controls.Add(Me.cboINSTYPE_NEW)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.cmdSearchMAIN)
        Me.GroupBox1.Controls.Add(Me.cmdCld6)
        Me.GroupBox1.Controls.Add(Me.cndCld5)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 124)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(836, 239)
        Me.GroupBox1.TabIndex = 849
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลสิทธิการรักษา"
        '
        'txtINSTYPE_OLD
        '
        Me.txtINSTYPE_OLD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_OLD.Location = New System.Drawing.Point(132, 60)
        Me.txtINSTYPE_OLD.MaxLength = 2
        Me.txtINSTYPE_OLD.Name = "txtINSTYPE_OLD"
        Me.txtINSTYPE_OLD.Size = New System.Drawing.Size(41, 25)
        Me.txtINSTYPE_OLD.TabIndex = 679
        Me.txtINSTYPE_OLD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdCardSave
        '
        Me.cmdCardSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCardSave.Image = My.Resources.Resources.a_save
        Me.cmdCardSave.Location = New System.Drawing.Point(784, 188)
        Me.cmdCardSave.Name = "cmdCardSave"
        Me.cmdCardSave.Size = New System.Drawing.Size(46, 40)
        Me.cmdCardSave.TabIndex = 678
        Me.cmdCardSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCardSave.UseVisualStyleBackColor = True
        '
        'cmdSearchSUB
        '
        Me.cmdSearchSUB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchSUB.Image = My.Resources.Resources.a_search
        Me.cmdSearchSUB.Location = New System.Drawing.Point(558, 195)
        Me.cmdSearchSUB.Name = "cmdSearchSUB"
        Me.cmdSearchSUB.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchSUB.TabIndex = 677
        Me.cmdSearchSUB.UseVisualStyleBackColor = True
        '
        'lblSUB
        '
        Me.lblSUB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSUB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSUB.Location = New System.Drawing.Point(200, 195)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(352, 24)
        Me.lblSUB.TabIndex = 676
        Me.lblSUB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUB
        '
        Me.txtSUB.HidePromptOnLeave = True
        Me.txtSUB.Location = New System.Drawing.Point(132, 195)
        Me.txtSUB.Name = "txtSUB"
        Me.txtSUB.Size = New System.Drawing.Size(64, 25)
        Me.txtSUB.TabIndex = 660
        Me.txtSUB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUB.ValidatingType = GetType(Integer)
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(30, 197)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 675
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'lblMAIN
        '
        Me.lblMAIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMAIN.Location = New System.Drawing.Point(201, 168)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(352, 24)
        Me.lblMAIN.TabIndex = 673
        Me.lblMAIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMAIN
        '
        Me.txtMAIN.HidePromptOnLeave = True
        Me.txtMAIN.Location = New System.Drawing.Point(132, 168)
        Me.txtMAIN.Name = "txtMAIN"
        Me.txtMAIN.Size = New System.Drawing.Size(64, 25)
        Me.txtMAIN.TabIndex = 659
        Me.txtMAIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMAIN.ValidatingType = GetType(Integer)
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(26, 170)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 672
        Me.Label61.Text = "สถานพยาบาลหลัก"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Location = New System.Drawing.Point(228, 141)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker6.TabIndex = 671
        Me.DateTimePicker6.Visible = False
        '
        'txtEXPIREDATE
        '
        Me.txtEXPIREDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEXPIREDATE.HidePromptOnLeave = True
        Me.txtEXPIREDATE.Location = New System.Drawing.Point(132, 141)
        Me.txtEXPIREDATE.Mask = "00/00/0000"
        Me.txtEXPIREDATE.Name = "txtEXPIREDATE"
        Me.txtEXPIREDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtEXPIREDATE.TabIndex = 658
        Me.txtEXPIREDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEXPIREDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEXPIREDATE.ValidatingType = GetType(Date)
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(54, 144)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(72, 17)
        Me.Label59.TabIndex = 669
        Me.Label59.Text = "วันที่หมดอายุ"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(228, 115)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(20, 25)
        Me.DateTimePicker5.TabIndex = 668
        Me.DateTimePicker5.Visible = False
        '
        'txtSTARTDATE
        '
        Me.txtSTARTDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSTARTDATE.HidePromptOnLeave = True
        Me.txtSTARTDATE.Location = New System.Drawing.Point(132, 114)
        Me.txtSTARTDATE.Mask = "00/00/0000"
        Me.txtSTARTDATE.Name = "txtSTARTDATE"
        Me.txtSTARTDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtSTARTDATE.TabIndex = 657
        Me.txtSTARTDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSTARTDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtSTARTDATE.ValidatingType = GetType(Date)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(55, 117)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(71, 17)
        Me.Label58.TabIndex = 666
        Me.Label58.Text = "วันที่ออกบัตร"
        '
        'cboINSTYPE_OLD
        '
        Me.cboINSTYPE_OLD.FormattingEnabled = True
        Me.cboINSTYPE_OLD.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_OLD.Location = New System.Drawing.Point(179, 61)
        Me.cboINSTYPE_OLD.Name = "cboINSTYPE_OLD"
        Me.cboINSTYPE_OLD.Size = New System.Drawing.Size(516, 25)
        Me.cboINSTYPE_OLD.TabIndex = 665
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(25, 64)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(101, 17)
        Me.Label57.TabIndex = 664
        Me.Label57.Text = "สิทธิย่อย (รหัสเดิม)"
        '
        'txtINSID
        '
        Me.txtINSID.Location = New System.Drawing.Point(132, 87)
        Me.txtINSID.Name = "txtINSID"
        Me.txtINSID.Size = New System.Drawing.Size(170, 25)
        Me.txtINSID.TabIndex = 656
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(72, 92)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(54, 17)
        Me.Label56.TabIndex = 663
        Me.Label56.Text = "เลขที่บัตร"
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(132, 33)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(40, 25)
        Me.txtINSTYPE_NEW.TabIndex = 654
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(179, 33)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(516, 25)
        Me.cboINSTYPE_NEW.TabIndex = 662
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(14, 36)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(112, 17)
        Me.Label55.TabIndex = 661
        Me.Label55.Text = "ประเภทสิทธิการรักษา"
        '
        'cmdSearchMAIN
        '
        Me.cmdSearchMAIN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSearchMAIN.Image = My.Resources.Resources.a_search
        Me.cmdSearchMAIN.Location = New System.Drawing.Point(558, 167)
        Me.cmdSearchMAIN.Name = "cmdSearchMAIN"
        Me.cmdSearchMAIN.Size = New System.Drawing.Size(33, 27)
        Me.cmdSearchMAIN.TabIndex = 674
        Me.cmdSearchMAIN.UseVisualStyleBackColor = True
        '
        'cmdCld6
        '
        Me.cmdCld6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCld6.Image = My.Resources.Resources.c_calenda
        Me.cmdCld6.Location = New System.Drawing.Point(531, 159)
        Me.cmdCld6.Name = "cmdCld6"
        Me.cmdCld6.Size = New System.Drawing.Size(30, 23)
        Me.cmdCld6.TabIndex = 670
        Me.cmdCld6.UseVisualStyleBackColor = True
        Me.cmdCld6.Visible = False
        '
        'cndCld5
        '
        Me.cndCld5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cndCld5.Image = My.Resources.Resources.c_calenda
        Me.cndCld5.Location = New System.Drawing.Point(531, 121)
        Me.cndCld5.Name = "cndCld5"
        Me.cndCld5.Size = New System.Drawing.Size(30, 23)
        Me.cndCld5.TabIndex = 667
        Me.cndCld5.UseVisualStyleBackColor = True
        Me.cndCld5.Visible = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 406)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(836, 193)
        Me.ListView1.TabIndex = 857
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 388)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(333, 17)
        Me.Label16.TabIndex = 858
        Me.Label16.Text = "ประวัติข้อมูลสิทธิการรักษาพยาบาล (จากการตรวจสอบสิทธิ สปสช.)"
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 366)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 860
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 602)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 861
        Me.Label2.Text = "จำนวน"
        '
        'cmdRight
        '
        Me.cmdRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRight.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdRight.Image = My.Resources.Resources.a_nhso
        Me.cmdRight.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRight.Location = New System.Drawing.Point(862, 144)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(123, 40)
        Me.cmdRight.TabIndex = 680
        Me.cmdRight.Text = "  ตรวจสอบสิทธิ"
        Me.cmdRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_hospital
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(862, 99)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 40)
        Me.Button1.TabIndex = 859
        Me.Button1.Text = " เพิ่มหน่วยบริการ"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdDataError
        '
        Me.cmdDataError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDataError.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDataError.Image = My.Resources.Resources.a_error2
        Me.cmdDataError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDataError.Location = New System.Drawing.Point(862, 189)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(123, 40)
        Me.cmdDataError.TabIndex = 848
        Me.cmdDataError.Text = "   ข้อมูล Error"
        Me.cmdDataError.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(862, 54)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(123, 40)
        Me.cmdSearhFromHome.TabIndex = 845
        Me.cmdSearhFromHome.Text = "  ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(745, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 847
        Me.PictureBox1.TabStop = False
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(862, 9)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(123, 40)
        Me.cmdDetail.TabIndex = 844
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'frmCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdDataError)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลสิทธิการรักษาพยาบาล"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSearchSUB As System.Windows.Forms.Button
    Friend WithEvents lblSUB As System.Windows.Forms.Label
    Friend WithEvents txtSUB As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents lblMAIN As System.Windows.Forms.Label
    Friend WithEvents txtMAIN As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEXPIREDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSTARTDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents cboINSTYPE_OLD As System.Windows.Forms.ComboBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtINSID As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtINSTYPE_NEW As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboINSTYPE_NEW As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cmdSearchMAIN As System.Windows.Forms.Button
    Friend WithEvents cmdCld6 As System.Windows.Forms.Button
    Friend WithEvents cndCld5 As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdCardSave As System.Windows.Forms.Button
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtINSTYPE_OLD As System.Windows.Forms.TextBox
    Friend WithEvents cmdRight As System.Windows.Forms.Button
End Class
