<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrugOnlineMapDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrugOnlineMapDetail))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.txtTMT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDRUG24 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtGENERIC = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblDIDSTD = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtUNIT_PACKING = New System.Windows.Forms.TextBox()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.txtUNIT = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboUNIT = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtWarning = New System.Windows.Forms.TextBox()
        Me.txtIndication = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtTMT2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDRUG242 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGENERIC2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDIDSTD2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUNIT_PACKING2 = New System.Windows.Forms.TextBox()
        Me.txtDNAME2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCancle2 = New System.Windows.Forms.CheckBox()
        Me.txtUNIT2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboUNIT2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtWarning2 = New System.Windows.Forms.TextBox()
        Me.txtIndication2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.cmdDrugSearch)
        Me.GroupBox1.Controls.Add(Me.txtTMT)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDRUG24)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtGENERIC)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblDIDSTD)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtUNIT_PACKING)
        Me.GroupBox1.Controls.Add(Me.txtDNAME)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.txtUNIT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboUNIT)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtWarning)
        Me.GroupBox1.Controls.Add(Me.txtIndication)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(912, 301)
        Me.GroupBox1.TabIndex = 930
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดรายการยาและเวชภัณฑ์ จากโรงพยาบาล"
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(368, 31)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 983
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'txtTMT
        '
        Me.txtTMT.BackColor = System.Drawing.Color.Yellow
        Me.txtTMT.Location = New System.Drawing.Point(116, 93)
        Me.txtTMT.Name = "txtTMT"
        Me.txtTMT.Size = New System.Drawing.Size(246, 25)
        Me.txtTMT.TabIndex = 974
        Me.txtTMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 17)
        Me.Label2.TabIndex = 973
        Me.Label2.Text = "TMT CODE"
        '
        'txtDRUG24
        '
        Me.txtDRUG24.BackColor = System.Drawing.Color.Yellow
        Me.txtDRUG24.Location = New System.Drawing.Point(116, 64)
        Me.txtDRUG24.Name = "txtDRUG24"
        Me.txtDRUG24.Size = New System.Drawing.Size(246, 25)
        Me.txtDRUG24.TabIndex = 972
        Me.txtDRUG24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(30, 66)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 17)
        Me.Label15.TabIndex = 968
        Me.Label15.Text = "รหัสยา 24 หลัก"
        '
        'txtGENERIC
        '
        Me.txtGENERIC.Location = New System.Drawing.Point(116, 150)
        Me.txtGENERIC.Name = "txtGENERIC"
        Me.txtGENERIC.Size = New System.Drawing.Size(702, 25)
        Me.txtGENERIC.TabIndex = 960
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(32, 155)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 17)
        Me.Label12.TabIndex = 961
        Me.Label12.Text = "ชื่อยา Generic"
        '
        'lblDIDSTD
        '
        Me.lblDIDSTD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblDIDSTD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblDIDSTD.BackColor = System.Drawing.Color.Yellow
        Me.lblDIDSTD.Location = New System.Drawing.Point(116, 35)
        Me.lblDIDSTD.Name = "lblDIDSTD"
        Me.lblDIDSTD.Size = New System.Drawing.Size(245, 25)
        Me.lblDIDSTD.TabIndex = 829
        Me.lblDIDSTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(52, 38)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 17)
        Me.Label28.TabIndex = 811
        Me.Label28.Text = "รหัสยา รพ."
        '
        'txtUNIT_PACKING
        '
        Me.txtUNIT_PACKING.Location = New System.Drawing.Point(368, 183)
        Me.txtUNIT_PACKING.Name = "txtUNIT_PACKING"
        Me.txtUNIT_PACKING.Size = New System.Drawing.Size(194, 25)
        Me.txtUNIT_PACKING.TabIndex = 923
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(116, 122)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(702, 25)
        Me.txtDNAME.TabIndex = 805
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(297, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 17)
        Me.Label1.TabIndex = 922
        Me.Label1.Text = "หน่วยบรรจุ"
        '
        'chkCancle
        '
        Me.chkCancle.AutoSize = True
        Me.chkCancle.ForeColor = System.Drawing.Color.Red
        Me.chkCancle.Location = New System.Drawing.Point(116, 270)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(107, 21)
        Me.chkCancle.TabIndex = 823
        Me.chkCancle.Text = "ยกเลิกการใช้งาน"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'txtUNIT
        '
        Me.txtUNIT.BackColor = System.Drawing.Color.Yellow
        Me.txtUNIT.HidePromptOnLeave = True
        Me.txtUNIT.Location = New System.Drawing.Point(116, 182)
        Me.txtUNIT.Mask = "000"
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT.TabIndex = 918
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 17)
        Me.Label3.TabIndex = 820
        Me.Label3.Text = "ชื่อยา"
        '
        'cboUNIT
        '
        Me.cboUNIT.DropDownWidth = 140
        Me.cboUNIT.FormattingEnabled = True
        Me.cboUNIT.Location = New System.Drawing.Point(160, 182)
        Me.cboUNIT.Name = "cboUNIT"
        Me.cboUNIT.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT.TabIndex = 917
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(70, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 17)
        Me.Label10.TabIndex = 836
        Me.Label10.Text = "คำเตือน"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(79, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 17)
        Me.Label8.TabIndex = 828
        Me.Label8.Text = "หน่วย"
        '
        'txtWarning
        '
        Me.txtWarning.Location = New System.Drawing.Point(116, 241)
        Me.txtWarning.Name = "txtWarning"
        Me.txtWarning.Size = New System.Drawing.Size(702, 25)
        Me.txtWarning.TabIndex = 835
        '
        'txtIndication
        '
        Me.txtIndication.Location = New System.Drawing.Point(116, 212)
        Me.txtIndication.Name = "txtIndication"
        Me.txtIndication.Size = New System.Drawing.Size(702, 25)
        Me.txtIndication.TabIndex = 831
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(61, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 17)
        Me.Label6.TabIndex = 832
        Me.Label6.Text = "สรรพคุณ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckBox11)
        Me.GroupBox2.Controls.Add(Me.CheckBox10)
        Me.GroupBox2.Controls.Add(Me.CheckBox9)
        Me.GroupBox2.Controls.Add(Me.CheckBox8)
        Me.GroupBox2.Controls.Add(Me.CheckBox7)
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.CheckBox5)
        Me.GroupBox2.Controls.Add(Me.CheckBox4)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.txtTMT2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtDRUG242)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtGENERIC2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblDIDSTD2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtUNIT_PACKING2)
        Me.GroupBox2.Controls.Add(Me.txtDNAME2)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.chkCancle2)
        Me.GroupBox2.Controls.Add(Me.txtUNIT2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.cboUNIT2)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtWarning2)
        Me.GroupBox2.Controls.Add(Me.txtIndication2)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 319)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(912, 312)
        Me.GroupBox2.TabIndex = 975
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายละเอียดรายการยาและเวชภัณฑ์ ในหน่วยบริการ"
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ForeColor = System.Drawing.Color.Green
        Me.CheckBox11.Location = New System.Drawing.Point(116, 27)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(100, 21)
        Me.CheckBox11.TabIndex = 983
        Me.CheckBox11.Text = "ปรับปรุงทั้งหมด"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.ForeColor = System.Drawing.Color.Green
        Me.CheckBox10.Location = New System.Drawing.Point(824, 262)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox10.TabIndex = 982
        Me.CheckBox10.Text = "ปรับปรุง"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.ForeColor = System.Drawing.Color.Green
        Me.CheckBox9.Location = New System.Drawing.Point(824, 230)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox9.TabIndex = 981
        Me.CheckBox9.Text = "ปรับปรุง"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ForeColor = System.Drawing.Color.Green
        Me.CheckBox8.Location = New System.Drawing.Point(658, 202)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox8.TabIndex = 980
        Me.CheckBox8.Text = "ปรับปรุง"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ForeColor = System.Drawing.Color.Green
        Me.CheckBox7.Location = New System.Drawing.Point(300, 202)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox7.TabIndex = 979
        Me.CheckBox7.Text = "ปรับปรุง"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.ForeColor = System.Drawing.Color.Green
        Me.CheckBox6.Location = New System.Drawing.Point(824, 173)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox6.TabIndex = 978
        Me.CheckBox6.Text = "ปรับปรุง"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ForeColor = System.Drawing.Color.Green
        Me.CheckBox5.Location = New System.Drawing.Point(824, 142)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox5.TabIndex = 977
        Me.CheckBox5.Text = "ปรับปรุง"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ForeColor = System.Drawing.Color.Green
        Me.CheckBox4.Location = New System.Drawing.Point(368, 112)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox4.TabIndex = 977
        Me.CheckBox4.Text = "ปรับปรุง"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.ForeColor = System.Drawing.Color.Green
        Me.CheckBox3.Location = New System.Drawing.Point(368, 85)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox3.TabIndex = 976
        Me.CheckBox3.Text = "ปรับปรุง"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.ForeColor = System.Drawing.Color.Green
        Me.CheckBox2.Location = New System.Drawing.Point(368, 55)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(65, 21)
        Me.CheckBox2.TabIndex = 975
        Me.CheckBox2.Text = "ปรับปรุง"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'txtTMT2
        '
        Me.txtTMT2.BackColor = System.Drawing.Color.LightBlue
        Me.txtTMT2.Location = New System.Drawing.Point(116, 111)
        Me.txtTMT2.Name = "txtTMT2"
        Me.txtTMT2.Size = New System.Drawing.Size(246, 25)
        Me.txtTMT2.TabIndex = 974
        Me.txtTMT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(44, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 17)
        Me.Label4.TabIndex = 973
        Me.Label4.Text = "TMT CODE"
        '
        'txtDRUG242
        '
        Me.txtDRUG242.BackColor = System.Drawing.Color.LightBlue
        Me.txtDRUG242.Location = New System.Drawing.Point(116, 82)
        Me.txtDRUG242.Name = "txtDRUG242"
        Me.txtDRUG242.Size = New System.Drawing.Size(246, 25)
        Me.txtDRUG242.TabIndex = 972
        Me.txtDRUG242.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 17)
        Me.Label5.TabIndex = 968
        Me.Label5.Text = "รหัสยา 24 หลัก"
        '
        'txtGENERIC2
        '
        Me.txtGENERIC2.Location = New System.Drawing.Point(116, 168)
        Me.txtGENERIC2.Name = "txtGENERIC2"
        Me.txtGENERIC2.Size = New System.Drawing.Size(702, 25)
        Me.txtGENERIC2.TabIndex = 960
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 17)
        Me.Label7.TabIndex = 961
        Me.Label7.Text = "ชื่อยา Generic"
        '
        'lblDIDSTD2
        '
        Me.lblDIDSTD2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblDIDSTD2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblDIDSTD2.BackColor = System.Drawing.Color.LightBlue
        Me.lblDIDSTD2.Location = New System.Drawing.Point(116, 53)
        Me.lblDIDSTD2.Name = "lblDIDSTD2"
        Me.lblDIDSTD2.Size = New System.Drawing.Size(245, 25)
        Me.lblDIDSTD2.TabIndex = 829
        Me.lblDIDSTD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(52, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 17)
        Me.Label9.TabIndex = 811
        Me.Label9.Text = "รหัสยา รพ."
        '
        'txtUNIT_PACKING2
        '
        Me.txtUNIT_PACKING2.Location = New System.Drawing.Point(458, 200)
        Me.txtUNIT_PACKING2.Name = "txtUNIT_PACKING2"
        Me.txtUNIT_PACKING2.Size = New System.Drawing.Size(194, 25)
        Me.txtUNIT_PACKING2.TabIndex = 923
        '
        'txtDNAME2
        '
        Me.txtDNAME2.Location = New System.Drawing.Point(116, 140)
        Me.txtDNAME2.Name = "txtDNAME2"
        Me.txtDNAME2.Size = New System.Drawing.Size(702, 25)
        Me.txtDNAME2.TabIndex = 805
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(387, 202)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 17)
        Me.Label11.TabIndex = 922
        Me.Label11.Text = "หน่วยบรรจุ"
        '
        'chkCancle2
        '
        Me.chkCancle2.AutoSize = True
        Me.chkCancle2.ForeColor = System.Drawing.Color.Red
        Me.chkCancle2.Location = New System.Drawing.Point(116, 286)
        Me.chkCancle2.Name = "chkCancle2"
        Me.chkCancle2.Size = New System.Drawing.Size(107, 21)
        Me.chkCancle2.TabIndex = 823
        Me.chkCancle2.Text = "ยกเลิกการใช้งาน"
        Me.chkCancle2.UseVisualStyleBackColor = True
        '
        'txtUNIT2
        '
        Me.txtUNIT2.BackColor = System.Drawing.Color.LightBlue
        Me.txtUNIT2.HidePromptOnLeave = True
        Me.txtUNIT2.Location = New System.Drawing.Point(116, 200)
        Me.txtUNIT2.Mask = "000"
        Me.txtUNIT2.Name = "txtUNIT2"
        Me.txtUNIT2.Size = New System.Drawing.Size(40, 25)
        Me.txtUNIT2.TabIndex = 918
        Me.txtUNIT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(80, 143)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 17)
        Me.Label13.TabIndex = 820
        Me.Label13.Text = "ชื่อยา"
        '
        'cboUNIT2
        '
        Me.cboUNIT2.DropDownWidth = 140
        Me.cboUNIT2.FormattingEnabled = True
        Me.cboUNIT2.Location = New System.Drawing.Point(160, 200)
        Me.cboUNIT2.Name = "cboUNIT2"
        Me.cboUNIT2.Size = New System.Drawing.Size(131, 25)
        Me.cboUNIT2.TabIndex = 917
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(70, 262)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 17)
        Me.Label14.TabIndex = 836
        Me.Label14.Text = "คำเตือน"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(79, 203)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 17)
        Me.Label16.TabIndex = 828
        Me.Label16.Text = "หน่วย"
        '
        'txtWarning2
        '
        Me.txtWarning2.Location = New System.Drawing.Point(116, 259)
        Me.txtWarning2.Name = "txtWarning2"
        Me.txtWarning2.Size = New System.Drawing.Size(702, 25)
        Me.txtWarning2.TabIndex = 835
        '
        'txtIndication2
        '
        Me.txtIndication2.Location = New System.Drawing.Point(116, 230)
        Me.txtIndication2.Name = "txtIndication2"
        Me.txtIndication2.Size = New System.Drawing.Size(702, 25)
        Me.txtIndication2.TabIndex = 831
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(61, 233)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 17)
        Me.Label17.TabIndex = 832
        Me.Label17.Text = "สรรพคุณ"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(817, 637)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 40)
        Me.cmdSAVE.TabIndex = 976
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'frmDrugOnlineMapDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(936, 689)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmDrugOnlineMapDetail"
        Me.Text = "การปรับปรุงรายละเอียดยาและเวชภัณฑ์ในเครือข่าย"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTMT As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDRUG24 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtGENERIC As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblDIDSTD As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING As System.Windows.Forms.TextBox
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboUNIT As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWarning As System.Windows.Forms.TextBox
    Friend WithEvents txtIndication As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTMT2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDRUG242 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGENERIC2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDIDSTD2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNAME2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkCancle2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtUNIT2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboUNIT2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtWarning2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIndication2 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDrugSearch As System.Windows.Forms.Button
End Class
