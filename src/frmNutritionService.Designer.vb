<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutritionService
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNutritionService))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblBDATE = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBOTTLE = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optBOTTLE2 = New System.Windows.Forms.RadioButton()
        Me.optBOTTLE1 = New System.Windows.Forms.RadioButton()
        Me.txtCHILDDEVELOP = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optCHILDDEVELOP3 = New System.Windows.Forms.RadioButton()
        Me.optCHILDDEVELOP2 = New System.Windows.Forms.RadioButton()
        Me.optCHILDDEVELOP1 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optFOOD5 = New System.Windows.Forms.RadioButton()
        Me.optFOOD0 = New System.Windows.Forms.RadioButton()
        Me.optFOOD3 = New System.Windows.Forms.RadioButton()
        Me.optFOOD4 = New System.Windows.Forms.RadioButton()
        Me.optFOOD2 = New System.Windows.Forms.RadioButton()
        Me.optFOOD1 = New System.Windows.Forms.RadioButton()
        Me.txtFOOD = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.lblBDATE)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cmdSAVE)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtBOTTLE)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Controls.Add(Me.txtCHILDDEVELOP)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.txtFOOD)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(887, 351)
        Me.GroupBox2.TabIndex = 664
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายะเอียดการตรวจสุขภาพเด็ก"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(602, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(115, 15)
        Me.Label13.TabIndex = 859
        Me.Label13.Text = "เกณฑ์น้ำหนัก/ส่วนสูง"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Moccasin
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(605, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 24)
        Me.Label17.TabIndex = 858
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(458, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 15)
        Me.Label11.TabIndex = 857
        Me.Label11.Text = "เกณฑ์ส่วนสูง"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Moccasin
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(461, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 24)
        Me.Label12.TabIndex = 856
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(320, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 15)
        Me.Label10.TabIndex = 855
        Me.Label10.Text = "เกณฑ์น้ำหนัก"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Moccasin
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(323, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 24)
        Me.Label9.TabIndex = 854
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(356, 265)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 17)
        Me.Label7.TabIndex = 853
        Me.Label7.Text = "ภาวะการขาดออกซิเจน"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(478, 260)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 24)
        Me.Label8.TabIndex = 852
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(291, 265)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 17)
        Me.Label6.TabIndex = 851
        Me.Label6.Text = "กรัม"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 265)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 850
        Me.Label5.Text = "น้ำหนักแรกเกิด"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(174, 260)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 24)
        Me.Label4.TabIndex = 849
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.a_check
        Me.Button2.Location = New System.Drawing.Point(423, 296)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(119, 40)
        Me.Button2.TabIndex = 848
        Me.Button2.Text = "ประเมิน DAIM"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.a_charge
        Me.Button1.Location = New System.Drawing.Point(298, 296)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(119, 40)
        Me.Button1.TabIndex = 847
        Me.Button1.Text = "ประเมิน DSPM"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblBDATE
        '
        Me.lblBDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBDATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBDATE.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBDATE.Location = New System.Drawing.Point(173, 32)
        Me.lblBDATE.Name = "lblBDATE"
        Me.lblBDATE.Size = New System.Drawing.Size(119, 24)
        Me.lblBDATE.TabIndex = 846
        Me.lblBDATE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(94, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 17)
        Me.Label16.TabIndex = 845
        Me.Label16.Text = "วันที่รับบริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Location = New System.Drawing.Point(174, 226)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(105, 25)
        Me.txtPROVIDER.TabIndex = 842
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(285, 226)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(300, 25)
        Me.cboPROVIDER.TabIndex = 844
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(173, 296)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(119, 40)
        Me.cmdSAVE.TabIndex = 829
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(108, 229)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 843
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'txtBOTTLE
        '
        Me.txtBOTTLE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBOTTLE.HidePromptOnLeave = True
        Me.txtBOTTLE.Location = New System.Drawing.Point(173, 196)
        Me.txtBOTTLE.Mask = "0"
        Me.txtBOTTLE.Name = "txtBOTTLE"
        Me.txtBOTTLE.Size = New System.Drawing.Size(29, 25)
        Me.txtBOTTLE.TabIndex = 839
        Me.txtBOTTLE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBOTTLE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(95, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 17)
        Me.Label3.TabIndex = 840
        Me.Label3.Text = "การใช้ขวดนม"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optBOTTLE2)
        Me.Panel3.Controls.Add(Me.optBOTTLE1)
        Me.Panel3.Location = New System.Drawing.Point(205, 196)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(436, 25)
        Me.Panel3.TabIndex = 841
        '
        'optBOTTLE2
        '
        Me.optBOTTLE2.AutoSize = True
        Me.optBOTTLE2.Location = New System.Drawing.Point(166, 2)
        Me.optBOTTLE2.Name = "optBOTTLE2"
        Me.optBOTTLE2.Size = New System.Drawing.Size(111, 21)
        Me.optBOTTLE2.TabIndex = 710
        Me.optBOTTLE2.TabStop = True
        Me.optBOTTLE2.Text = "2 = ไม่ใช้ขวดนม"
        Me.optBOTTLE2.UseVisualStyleBackColor = True
        '
        'optBOTTLE1
        '
        Me.optBOTTLE1.AutoSize = True
        Me.optBOTTLE1.Location = New System.Drawing.Point(3, 2)
        Me.optBOTTLE1.Name = "optBOTTLE1"
        Me.optBOTTLE1.Size = New System.Drawing.Size(99, 21)
        Me.optBOTTLE1.TabIndex = 709
        Me.optBOTTLE1.TabStop = True
        Me.optBOTTLE1.Text = "1 = ใช้ขวดนม"
        Me.optBOTTLE1.UseVisualStyleBackColor = True
        '
        'txtCHILDDEVELOP
        '
        Me.txtCHILDDEVELOP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHILDDEVELOP.HidePromptOnLeave = True
        Me.txtCHILDDEVELOP.Location = New System.Drawing.Point(173, 103)
        Me.txtCHILDDEVELOP.Mask = "0"
        Me.txtCHILDDEVELOP.Name = "txtCHILDDEVELOP"
        Me.txtCHILDDEVELOP.Size = New System.Drawing.Size(29, 25)
        Me.txtCHILDDEVELOP.TabIndex = 833
        Me.txtCHILDDEVELOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCHILDDEVELOP.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(67, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 17)
        Me.Label2.TabIndex = 837
        Me.Label2.Text = "ระดับพัฒนาการเด็ก"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optCHILDDEVELOP3)
        Me.Panel1.Controls.Add(Me.optCHILDDEVELOP2)
        Me.Panel1.Controls.Add(Me.optCHILDDEVELOP1)
        Me.Panel1.Location = New System.Drawing.Point(205, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 28)
        Me.Panel1.TabIndex = 838
        '
        'optCHILDDEVELOP3
        '
        Me.optCHILDDEVELOP3.AutoSize = True
        Me.optCHILDDEVELOP3.Location = New System.Drawing.Point(330, 3)
        Me.optCHILDDEVELOP3.Name = "optCHILDDEVELOP3"
        Me.optCHILDDEVELOP3.Size = New System.Drawing.Size(104, 21)
        Me.optCHILDDEVELOP3.TabIndex = 713
        Me.optCHILDDEVELOP3.TabStop = True
        Me.optCHILDDEVELOP3.Text = "3 = ช้ากว่าปกติ"
        Me.optCHILDDEVELOP3.UseVisualStyleBackColor = True
        '
        'optCHILDDEVELOP2
        '
        Me.optCHILDDEVELOP2.AutoSize = True
        Me.optCHILDDEVELOP2.Location = New System.Drawing.Point(166, 4)
        Me.optCHILDDEVELOP2.Name = "optCHILDDEVELOP2"
        Me.optCHILDDEVELOP2.Size = New System.Drawing.Size(130, 21)
        Me.optCHILDDEVELOP2.TabIndex = 710
        Me.optCHILDDEVELOP2.TabStop = True
        Me.optCHILDDEVELOP2.Text = "2 = สงสัยช้ากว่าปกติ"
        Me.optCHILDDEVELOP2.UseVisualStyleBackColor = True
        '
        'optCHILDDEVELOP1
        '
        Me.optCHILDDEVELOP1.AutoSize = True
        Me.optCHILDDEVELOP1.Location = New System.Drawing.Point(3, 2)
        Me.optCHILDDEVELOP1.Name = "optCHILDDEVELOP1"
        Me.optCHILDDEVELOP1.Size = New System.Drawing.Size(71, 21)
        Me.optCHILDDEVELOP1.TabIndex = 709
        Me.optCHILDDEVELOP1.TabStop = True
        Me.optCHILDDEVELOP1.Text = "1 = ปกติ"
        Me.optCHILDDEVELOP1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optFOOD5)
        Me.Panel2.Controls.Add(Me.optFOOD0)
        Me.Panel2.Controls.Add(Me.optFOOD3)
        Me.Panel2.Controls.Add(Me.optFOOD4)
        Me.Panel2.Controls.Add(Me.optFOOD2)
        Me.Panel2.Controls.Add(Me.optFOOD1)
        Me.Panel2.Location = New System.Drawing.Point(205, 135)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(543, 55)
        Me.Panel2.TabIndex = 836
        '
        'optFOOD5
        '
        Me.optFOOD5.AutoSize = True
        Me.optFOOD5.Location = New System.Drawing.Point(330, 26)
        Me.optFOOD5.Name = "optFOOD5"
        Me.optFOOD5.Size = New System.Drawing.Size(140, 21)
        Me.optFOOD5.TabIndex = 716
        Me.optFOOD5.TabStop = True
        Me.optFOOD5.Text = "5 = นมและ อาหารอื่นๆ"
        Me.optFOOD5.UseVisualStyleBackColor = True
        '
        'optFOOD0
        '
        Me.optFOOD0.AutoSize = True
        Me.optFOOD0.Location = New System.Drawing.Point(3, 4)
        Me.optFOOD0.Name = "optFOOD0"
        Me.optFOOD0.Size = New System.Drawing.Size(115, 21)
        Me.optFOOD0.TabIndex = 715
        Me.optFOOD0.TabStop = True
        Me.optFOOD0.Text = "0 = เลิกดื่มนมแล้ว"
        Me.optFOOD0.UseVisualStyleBackColor = True
        '
        'optFOOD3
        '
        Me.optFOOD3.AutoSize = True
        Me.optFOOD3.Location = New System.Drawing.Point(3, 26)
        Me.optFOOD3.Name = "optFOOD3"
        Me.optFOOD3.Size = New System.Drawing.Size(132, 21)
        Me.optFOOD3.TabIndex = 714
        Me.optFOOD3.TabStop = True
        Me.optFOOD3.Text = "3 = นมแม่และนมผสม"
        Me.optFOOD3.UseVisualStyleBackColor = True
        '
        'optFOOD4
        '
        Me.optFOOD4.AutoSize = True
        Me.optFOOD4.Location = New System.Drawing.Point(166, 26)
        Me.optFOOD4.Name = "optFOOD4"
        Me.optFOOD4.Size = New System.Drawing.Size(135, 21)
        Me.optFOOD4.TabIndex = 713
        Me.optFOOD4.TabStop = True
        Me.optFOOD4.Text = "4 = นมผสมอย่างเดียว"
        Me.optFOOD4.UseVisualStyleBackColor = True
        '
        'optFOOD2
        '
        Me.optFOOD2.AutoSize = True
        Me.optFOOD2.Location = New System.Drawing.Point(330, 2)
        Me.optFOOD2.Name = "optFOOD2"
        Me.optFOOD2.Size = New System.Drawing.Size(109, 21)
        Me.optFOOD2.TabIndex = 710
        Me.optFOOD2.TabStop = True
        Me.optFOOD2.Text = "2 = นมแม่และน้ำ"
        Me.optFOOD2.UseVisualStyleBackColor = True
        '
        'optFOOD1
        '
        Me.optFOOD1.AutoSize = True
        Me.optFOOD1.Location = New System.Drawing.Point(166, 2)
        Me.optFOOD1.Name = "optFOOD1"
        Me.optFOOD1.Size = New System.Drawing.Size(126, 21)
        Me.optFOOD1.TabIndex = 709
        Me.optFOOD1.TabStop = True
        Me.optFOOD1.Text = "1 = นมแม่อย่างเดียว"
        Me.optFOOD1.UseVisualStyleBackColor = True
        '
        'txtFOOD
        '
        Me.txtFOOD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFOOD.HidePromptOnLeave = True
        Me.txtFOOD.Location = New System.Drawing.Point(173, 135)
        Me.txtFOOD.Mask = "0"
        Me.txtFOOD.Name = "txtFOOD"
        Me.txtFOOD.Size = New System.Drawing.Size(29, 25)
        Me.txtFOOD.TabIndex = 834
        Me.txtFOOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFOOD.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 139)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 17)
        Me.Label1.TabIndex = 835
        Me.Label1.Text = "อาหารที่รับประทานปัจจุบัน"
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(516, 69)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 25)
        Me.txtHEADCIRCUM.TabIndex = 733
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(323, 67)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 731
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(173, 67)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 730
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(562, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 17)
        Me.Label14.TabIndex = 724
        Me.Label14.Text = "เซนติเมตร"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(439, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 17)
        Me.Label15.TabIndex = 723
        Me.Label15.Text = "เส้นรอบศีรษะ"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(369, 72)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 17)
        Me.Label26.TabIndex = 720
        Me.Label26.Text = "เซนติเมตร"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(277, 72)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 719
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(219, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 718
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(124, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 717
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 366)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(157, 17)
        Me.Label42.TabIndex = 831
        Me.Label42.Text = "ข้อมูการบันทึกภาวะโภชนาการ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 383)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(887, 214)
        Me.ListView1.TabIndex = 830
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'frmNutritionService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 609)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNutritionService"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลภาวะโภชนาการ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtBOTTLE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optBOTTLE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBOTTLE1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtCHILDDEVELOP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optCHILDDEVELOP3 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHILDDEVELOP2 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHILDDEVELOP1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optFOOD3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFOOD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblBDATE As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optFOOD5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
