<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmICFandFunctional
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmICFandFunctional))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdProcSearch = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optDEPENDENT1 = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.optDEPENDENT2 = New System.Windows.Forms.RadioButton()
        Me.optDEPENDENT3 = New System.Windows.Forms.RadioButton()
        Me.txtDEPENDENT = New System.Windows.Forms.TextBox()
        Me.lblCareGiver = New System.Windows.Forms.Label()
        Me.txtCareGiver = New System.Windows.Forms.TextBox()
        Me.txtFUNCTION_SUB = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboFUNCTIONAL_SUB = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTESTRESULT = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFUNCTION_TEST = New System.Windows.Forms.TextBox()
        Me.cboFUNCTIONAL_TEST = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdAdd2 = New System.Windows.Forms.Button()
        Me.cmdDel2 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblQUALIFIER = New System.Windows.Forms.Label()
        Me.lblQUALIFIER_DESC = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtICF = New System.Windows.Forms.TextBox()
        Me.txtDISABID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblICF = New System.Windows.Forms.Label()
        Me.cmdICF = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPROVIDER2 = New System.Windows.Forms.TextBox()
        Me.cboProvider2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(812, 602)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.cmdDel)
        Me.TabPage1.Controls.Add(Me.cmdAdd)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(804, 572)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ประเมินความบกพร่องทางสุขภาพ (Functional)"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 551)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 17)
        Me.Label16.TabIndex = 899
        Me.Label16.Text = "จำนวน"
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(758, 279)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(40, 31)
        Me.cmdDel.TabIndex = 897
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(712, 279)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdAdd.TabIndex = 898
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmdProcSearch)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.lblCareGiver)
        Me.GroupBox1.Controls.Add(Me.txtCareGiver)
        Me.GroupBox1.Controls.Add(Me.txtFUNCTION_SUB)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboFUNCTIONAL_SUB)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtTESTRESULT)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtFUNCTION_TEST)
        Me.GroupBox1.Controls.Add(Me.cboFUNCTIONAL_TEST)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(788, 267)
        Me.GroupBox1.TabIndex = 896
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการประเมินความบกพร่องทางสุขภาพ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(564, 240)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 17)
        Me.Label11.TabIndex = 988
        '
        'cmdProcSearch
        '
        Me.cmdProcSearch.Image = My.Resources.Resources.a_search
        Me.cmdProcSearch.Location = New System.Drawing.Point(521, 236)
        Me.cmdProcSearch.Name = "cmdProcSearch"
        Me.cmdProcSearch.Size = New System.Drawing.Size(33, 27)
        Me.cmdProcSearch.TabIndex = 987
        Me.cmdProcSearch.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optDEPENDENT1)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.optDEPENDENT2)
        Me.Panel1.Controls.Add(Me.optDEPENDENT3)
        Me.Panel1.Controls.Add(Me.txtDEPENDENT)
        Me.Panel1.Location = New System.Drawing.Point(38, 135)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(420, 70)
        Me.Panel1.TabIndex = 828
        '
        'optDEPENDENT1
        '
        Me.optDEPENDENT1.AutoSize = True
        Me.optDEPENDENT1.Location = New System.Drawing.Point(177, 4)
        Me.optDEPENDENT1.Name = "optDEPENDENT1"
        Me.optDEPENDENT1.Size = New System.Drawing.Size(186, 21)
        Me.optDEPENDENT1.TabIndex = 822
        Me.optDEPENDENT1.Text = "1 = ไม่พึ่งพิง (ช่วยเหลือตัวเองได้)"
        Me.optDEPENDENT1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 6)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(79, 17)
        Me.Label32.TabIndex = 821
        Me.Label32.Text = "ภาวะการพึ่งพิง"
        '
        'optDEPENDENT2
        '
        Me.optDEPENDENT2.AutoSize = True
        Me.optDEPENDENT2.Location = New System.Drawing.Point(177, 28)
        Me.optDEPENDENT2.Name = "optDEPENDENT2"
        Me.optDEPENDENT2.Size = New System.Drawing.Size(214, 21)
        Me.optDEPENDENT2.TabIndex = 823
        Me.optDEPENDENT2.Text = "2 = พึ่งพิงน้อย (ช่วยเหลือตัวเองได้บ้าง)"
        Me.optDEPENDENT2.UseVisualStyleBackColor = True
        '
        'optDEPENDENT3
        '
        Me.optDEPENDENT3.AutoSize = True
        Me.optDEPENDENT3.Location = New System.Drawing.Point(177, 50)
        Me.optDEPENDENT3.Name = "optDEPENDENT3"
        Me.optDEPENDENT3.Size = New System.Drawing.Size(206, 21)
        Me.optDEPENDENT3.TabIndex = 824
        Me.optDEPENDENT3.Text = "3 = พึ่งพิงมาก (ช่วยเหลือตัวเองไม่ได้)"
        Me.optDEPENDENT3.UseVisualStyleBackColor = True
        '
        'txtDEPENDENT
        '
        Me.txtDEPENDENT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDEPENDENT.Location = New System.Drawing.Point(100, 3)
        Me.txtDEPENDENT.MaxLength = 1
        Me.txtDEPENDENT.Name = "txtDEPENDENT"
        Me.txtDEPENDENT.Size = New System.Drawing.Size(69, 25)
        Me.txtDEPENDENT.TabIndex = 3
        Me.txtDEPENDENT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCareGiver
        '
        Me.lblCareGiver.BackColor = System.Drawing.Color.White
        Me.lblCareGiver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCareGiver.Location = New System.Drawing.Point(238, 238)
        Me.lblCareGiver.Name = "lblCareGiver"
        Me.lblCareGiver.Size = New System.Drawing.Size(278, 24)
        Me.lblCareGiver.TabIndex = 986
        Me.lblCareGiver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCareGiver
        '
        Me.txtCareGiver.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCareGiver.Location = New System.Drawing.Point(137, 237)
        Me.txtCareGiver.Name = "txtCareGiver"
        Me.txtCareGiver.Size = New System.Drawing.Size(98, 25)
        Me.txtCareGiver.TabIndex = 984
        Me.txtCareGiver.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFUNCTION_SUB
        '
        Me.txtFUNCTION_SUB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFUNCTION_SUB.Location = New System.Drawing.Point(138, 82)
        Me.txtFUNCTION_SUB.Name = "txtFUNCTION_SUB"
        Me.txtFUNCTION_SUB.Size = New System.Drawing.Size(69, 25)
        Me.txtFUNCTION_SUB.TabIndex = 825
        Me.txtFUNCTION_SUB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(41, 240)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 17)
        Me.Label18.TabIndex = 985
        Me.Label18.Text = "ผู้ดูแลในครอบครัว"
        '
        'cboFUNCTIONAL_SUB
        '
        Me.cboFUNCTIONAL_SUB.DropDownWidth = 316
        Me.cboFUNCTIONAL_SUB.FormattingEnabled = True
        Me.cboFUNCTIONAL_SUB.Location = New System.Drawing.Point(214, 82)
        Me.cboFUNCTIONAL_SUB.Name = "cboFUNCTIONAL_SUB"
        Me.cboFUNCTIONAL_SUB.Size = New System.Drawing.Size(366, 25)
        Me.cboFUNCTIONAL_SUB.TabIndex = 827
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(35, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 826
        Me.Label10.Text = "วิธีการประเมินย่อย"
        '
        'txtTESTRESULT
        '
        Me.txtTESTRESULT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTESTRESULT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTESTRESULT.Location = New System.Drawing.Point(138, 110)
        Me.txtTESTRESULT.Name = "txtTESTRESULT"
        Me.txtTESTRESULT.Size = New System.Drawing.Size(69, 25)
        Me.txtTESTRESULT.TabIndex = 2
        Me.txtTESTRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(21, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(110, 17)
        Me.Label13.TabIndex = 820
        Me.Label13.Text = "คะแนนผลการประเมิน"
        '
        'txtFUNCTION_TEST
        '
        Me.txtFUNCTION_TEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtFUNCTION_TEST.Location = New System.Drawing.Point(138, 54)
        Me.txtFUNCTION_TEST.Name = "txtFUNCTION_TEST"
        Me.txtFUNCTION_TEST.Size = New System.Drawing.Size(69, 25)
        Me.txtFUNCTION_TEST.TabIndex = 1
        Me.txtFUNCTION_TEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboFUNCTIONAL_TEST
        '
        Me.cboFUNCTIONAL_TEST.DropDownWidth = 316
        Me.cboFUNCTIONAL_TEST.FormattingEnabled = True
        Me.cboFUNCTIONAL_TEST.Location = New System.Drawing.Point(214, 54)
        Me.cboFUNCTIONAL_TEST.Name = "cboFUNCTIONAL_TEST"
        Me.cboFUNCTIONAL_TEST.Size = New System.Drawing.Size(366, 25)
        Me.cboFUNCTIONAL_TEST.TabIndex = 814
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 17)
        Me.Label1.TabIndex = 812
        Me.Label1.Text = "วิธีการประเมิน"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(138, 208)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(69, 25)
        Me.txtPROVIDER.TabIndex = 3
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(213, 208)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(253, 25)
        Me.cboPROVIDER.TabIndex = 811
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(71, 212)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 17)
        Me.Label39.TabIndex = 809
        Me.Label39.Text = "ผู้ให้บริการ"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Enabled = False
        Me.txtDATE_SERV.Location = New System.Drawing.Point(138, 25)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 776
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(56, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 17)
        Me.Label9.TabIndex = 775
        Me.Label9.Text = "วันที่รับบริการ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 299)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(215, 17)
        Me.Label42.TabIndex = 895
        Me.Label42.Text = "ข้อมูลการประเมินความบกพร่องทางสุขภาพ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(6, 316)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(792, 232)
        Me.ListView1.TabIndex = 894
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.cmdAdd2)
        Me.TabPage2.Controls.Add(Me.cmdDel2)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.ListView2)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(804, 572)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ประเมินสภาวะสุขภาพ (ICF)"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 545)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 17)
        Me.Label8.TabIndex = 900
        Me.Label8.Text = "จำนวน"
        '
        'cmdAdd2
        '
        Me.cmdAdd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd2.Image = My.Resources.Resources.a_add
        Me.cmdAdd2.Location = New System.Drawing.Point(711, 205)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.cmdAdd2.Size = New System.Drawing.Size(40, 31)
        Me.cmdAdd2.TabIndex = 899
        Me.cmdAdd2.UseVisualStyleBackColor = True
        '
        'cmdDel2
        '
        Me.cmdDel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel2.Image = My.Resources.Resources.a_minus
        Me.cmdDel2.Location = New System.Drawing.Point(757, 205)
        Me.cmdDel2.Name = "cmdDel2"
        Me.cmdDel2.Size = New System.Drawing.Size(40, 31)
        Me.cmdDel2.TabIndex = 898
        Me.cmdDel2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(229, 17)
        Me.Label7.TabIndex = 895
        Me.Label7.Text = "ข้อมูลการประเมินสภาวะสุขภาพ ความสามารถ"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(6, 240)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(792, 302)
        Me.ListView2.TabIndex = 894
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblQUALIFIER)
        Me.GroupBox2.Controls.Add(Me.lblQUALIFIER_DESC)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtICF)
        Me.GroupBox2.Controls.Add(Me.txtDISABID)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblICF)
        Me.GroupBox2.Controls.Add(Me.cmdICF)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER2)
        Me.GroupBox2.Controls.Add(Me.cboProvider2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDATE_SERV2)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(792, 184)
        Me.GroupBox2.TabIndex = 813
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "บันทึกข้อมูลการประเมินสภาวะสุขภาพ ความสามารถ (ICF)"
        '
        'lblQUALIFIER
        '
        Me.lblQUALIFIER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblQUALIFIER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQUALIFIER.Location = New System.Drawing.Point(142, 113)
        Me.lblQUALIFIER.Name = "lblQUALIFIER"
        Me.lblQUALIFIER.Size = New System.Drawing.Size(77, 24)
        Me.lblQUALIFIER.TabIndex = 824
        Me.lblQUALIFIER.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQUALIFIER_DESC
        '
        Me.lblQUALIFIER_DESC.BackColor = System.Drawing.SystemColors.Window
        Me.lblQUALIFIER_DESC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQUALIFIER_DESC.Location = New System.Drawing.Point(222, 113)
        Me.lblQUALIFIER_DESC.Name = "lblQUALIFIER_DESC"
        Me.lblQUALIFIER_DESC.Size = New System.Drawing.Size(348, 24)
        Me.lblQUALIFIER_DESC.TabIndex = 823
        Me.lblQUALIFIER_DESC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(121, 17)
        Me.Label2.TabIndex = 820
        Me.Label2.Text = "ระดับของสภาวะสุขภาพ"
        '
        'txtICF
        '
        Me.txtICF.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtICF.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtICF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtICF.Location = New System.Drawing.Point(142, 84)
        Me.txtICF.Name = "txtICF"
        Me.txtICF.Size = New System.Drawing.Size(78, 25)
        Me.txtICF.TabIndex = 819
        Me.txtICF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDISABID
        '
        Me.txtDISABID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDISABID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDISABID.Location = New System.Drawing.Point(142, 25)
        Me.txtDISABID.Name = "txtDISABID"
        Me.txtDISABID.Size = New System.Drawing.Size(138, 25)
        Me.txtDISABID.TabIndex = 665
        Me.txtDISABID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(33, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(99, 17)
        Me.Label3.TabIndex = 818
        Me.Label3.Text = "เลขทะเบียนผู้พิการ"
        '
        'lblICF
        '
        Me.lblICF.BackColor = System.Drawing.SystemColors.Window
        Me.lblICF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblICF.Location = New System.Drawing.Point(222, 83)
        Me.lblICF.Name = "lblICF"
        Me.lblICF.Size = New System.Drawing.Size(510, 24)
        Me.lblICF.TabIndex = 811
        Me.lblICF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdICF
        '
        Me.cmdICF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdICF.Image = My.Resources.Resources.a_search
        Me.cmdICF.Location = New System.Drawing.Point(738, 81)
        Me.cmdICF.Name = "cmdICF"
        Me.cmdICF.Size = New System.Drawing.Size(33, 27)
        Me.cmdICF.TabIndex = 812
        Me.cmdICF.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(34, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(98, 17)
        Me.Label4.TabIndex = 810
        Me.Label4.Text = "รหัสสภาวะสุขภาพ"
        '
        'txtPROVIDER2
        '
        Me.txtPROVIDER2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER2.Location = New System.Drawing.Point(142, 143)
        Me.txtPROVIDER2.Name = "txtPROVIDER2"
        Me.txtPROVIDER2.Size = New System.Drawing.Size(77, 25)
        Me.txtPROVIDER2.TabIndex = 807
        Me.txtPROVIDER2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboProvider2
        '
        Me.cboProvider2.DropDownWidth = 316
        Me.cboProvider2.FormattingEnabled = True
        Me.cboProvider2.Location = New System.Drawing.Point(222, 143)
        Me.cboProvider2.Name = "cboProvider2"
        Me.cboProvider2.Size = New System.Drawing.Size(348, 25)
        Me.cboProvider2.TabIndex = 808
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(71, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 17)
        Me.Label5.TabIndex = 806
        Me.Label5.Text = "ผู้ให้บริการ"
        '
        'txtDATE_SERV2
        '
        Me.txtDATE_SERV2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV2.Location = New System.Drawing.Point(142, 53)
        Me.txtDATE_SERV2.Mask = "00/00/0000"
        Me.txtDATE_SERV2.Name = "txtDATE_SERV2"
        Me.txtDATE_SERV2.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV2.TabIndex = 772
        Me.txtDATE_SERV2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV2.ValidatingType = GetType(Date)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(57, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 17)
        Me.Label6.TabIndex = 771
        Me.Label6.Text = "วันที่รับบริการ"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "a_charge.png")
        Me.ImageList1.Images.SetKeyName(1, "a_check.png")
        '
        'frmICFandFunctional
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 626)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmICFandFunctional"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แบบประเมินสภาวะสุขภาพ, ความบกพร่องทางสุขภาพ"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFUNCTION_TEST As System.Windows.Forms.TextBox
    Friend WithEvents cboFUNCTIONAL_TEST As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtTESTRESULT As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents optDEPENDENT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optDEPENDENT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDEPENDENT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDEPENDENT As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblQUALIFIER As System.Windows.Forms.Label
    Friend WithEvents lblQUALIFIER_DESC As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtICF As System.Windows.Forms.TextBox
    Friend WithEvents txtDISABID As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblICF As System.Windows.Forms.Label
    Friend WithEvents cmdICF As System.Windows.Forms.Button
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER2 As System.Windows.Forms.TextBox
    Friend WithEvents cboProvider2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDATE_SERV2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdAdd2 As System.Windows.Forms.Button
    Friend WithEvents cmdDel2 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFUNCTION_SUB As System.Windows.Forms.TextBox
    Friend WithEvents cboFUNCTIONAL_SUB As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdProcSearch As System.Windows.Forms.Button
    Friend WithEvents lblCareGiver As System.Windows.Forms.Label
    Friend WithEvents txtCareGiver As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
