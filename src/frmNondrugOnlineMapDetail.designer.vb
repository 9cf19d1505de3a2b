<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNondrugOnlineMapDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNondrugOnlineMapDetail))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.lblDIDSTD2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUNIT_PACKING2 = New System.Windows.Forms.TextBox()
        Me.txtDNAME2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCancle2 = New System.Windows.Forms.CheckBox()
        Me.txtUNIT2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboUNIT2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdDrugSearch = New System.Windows.Forms.Button()
        Me.lblDIDSTD = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtUNIT_PACKING = New System.Windows.Forms.TextBox()
        Me.txtDNAME = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCancle = New System.Windows.Forms.CheckBox()
        Me.txtUNIT = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboUNIT = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckBox11)
        Me.GroupBox2.Controls.Add(Me.CheckBox8)
        Me.GroupBox2.Controls.Add(Me.CheckBox7)
        Me.GroupBox2.Controls.Add(Me.CheckBox5)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.lblDIDSTD2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtUNIT_PACKING2)
        Me.GroupBox2.Controls.Add(Me.txtDNAME2)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.chkCancle2)
        Me.GroupBox2.Controls.Add(Me.txtUNIT2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.cboUNIT2)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 211)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(778, 196)
        Me.GroupBox2.TabIndex = 978
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "รายละเอียดรายการยาและเวชภัณฑ์ ในหน่วยบริการ"
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ForeColor = System.Drawing.Color.Green
        Me.CheckBox11.Location = New System.Drawing.Point(150, 32)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(108, 20)
        Me.CheckBox11.TabIndex = 983
        Me.CheckBox11.Text = "ปรับปรุงทั้งหมด"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ForeColor = System.Drawing.Color.Green
        Me.CheckBox8.Location = New System.Drawing.Point(691, 131)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(69, 20)
        Me.CheckBox8.TabIndex = 980
        Me.CheckBox8.Text = "ปรับปรุง"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ForeColor = System.Drawing.Color.Green
        Me.CheckBox7.Location = New System.Drawing.Point(330, 131)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(69, 20)
        Me.CheckBox7.TabIndex = 979
        Me.CheckBox7.Text = "ปรับปรุง"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ForeColor = System.Drawing.Color.Green
        Me.CheckBox5.Location = New System.Drawing.Point(601, 98)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(69, 20)
        Me.CheckBox5.TabIndex = 977
        Me.CheckBox5.Text = "ปรับปรุง"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.ForeColor = System.Drawing.Color.Green
        Me.CheckBox2.Location = New System.Drawing.Point(401, 65)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(69, 20)
        Me.CheckBox2.TabIndex = 975
        Me.CheckBox2.Text = "ปรับปรุง"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'lblDIDSTD2
        '
        Me.lblDIDSTD2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblDIDSTD2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblDIDSTD2.BackColor = System.Drawing.Color.LightBlue
        Me.lblDIDSTD2.Location = New System.Drawing.Point(150, 63)
        Me.lblDIDSTD2.Name = "lblDIDSTD2"
        Me.lblDIDSTD2.Size = New System.Drawing.Size(245, 23)
        Me.lblDIDSTD2.TabIndex = 829
        Me.lblDIDSTD2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(43, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 16)
        Me.Label9.TabIndex = 811
        Me.Label9.Text = "รหัสเวชภัณฑ์ รพ."
        '
        'txtUNIT_PACKING2
        '
        Me.txtUNIT_PACKING2.Location = New System.Drawing.Point(491, 129)
        Me.txtUNIT_PACKING2.Name = "txtUNIT_PACKING2"
        Me.txtUNIT_PACKING2.Size = New System.Drawing.Size(194, 23)
        Me.txtUNIT_PACKING2.TabIndex = 923
        '
        'txtDNAME2
        '
        Me.txtDNAME2.Location = New System.Drawing.Point(150, 95)
        Me.txtDNAME2.Name = "txtDNAME2"
        Me.txtDNAME2.Size = New System.Drawing.Size(446, 23)
        Me.txtDNAME2.TabIndex = 805
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(420, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 16)
        Me.Label11.TabIndex = 922
        Me.Label11.Text = "หน่วยบรรจุ"
        '
        'chkCancle2
        '
        Me.chkCancle2.AutoSize = True
        Me.chkCancle2.ForeColor = System.Drawing.Color.Red
        Me.chkCancle2.Location = New System.Drawing.Point(150, 168)
        Me.chkCancle2.Name = "chkCancle2"
        Me.chkCancle2.Size = New System.Drawing.Size(117, 20)
        Me.chkCancle2.TabIndex = 823
        Me.chkCancle2.Text = "ยกเลิกการใช้งาน"
        Me.chkCancle2.UseVisualStyleBackColor = True
        '
        'txtUNIT2
        '
        Me.txtUNIT2.BackColor = System.Drawing.Color.LightBlue
        Me.txtUNIT2.HidePromptOnLeave = True
        Me.txtUNIT2.Location = New System.Drawing.Point(150, 129)
        Me.txtUNIT2.Mask = "000"
        Me.txtUNIT2.Name = "txtUNIT2"
        Me.txtUNIT2.Size = New System.Drawing.Size(40, 23)
        Me.txtUNIT2.TabIndex = 918
        Me.txtUNIT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT2.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(72, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 820
        Me.Label13.Text = "ชื่อเวชภัณฑ์"
        '
        'cboUNIT2
        '
        Me.cboUNIT2.DropDownWidth = 140
        Me.cboUNIT2.FormattingEnabled = True
        Me.cboUNIT2.Location = New System.Drawing.Point(193, 128)
        Me.cboUNIT2.Name = "cboUNIT2"
        Me.cboUNIT2.Size = New System.Drawing.Size(131, 24)
        Me.cboUNIT2.TabIndex = 917
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(106, 131)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 16)
        Me.Label16.TabIndex = 828
        Me.Label16.Text = "หน่วย"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.cmdDrugSearch)
        Me.GroupBox1.Controls.Add(Me.lblDIDSTD)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtUNIT_PACKING)
        Me.GroupBox1.Controls.Add(Me.txtDNAME)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkCancle)
        Me.GroupBox1.Controls.Add(Me.txtUNIT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboUNIT)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(778, 182)
        Me.GroupBox1.TabIndex = 977
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายละเอียดรายการเวชภัณฑ์ไม่ใช่ยา จากโรงพยาบาล"
        '
        'cmdDrugSearch
        '
        Me.cmdDrugSearch.Image = My.Resources.Resources.a_search
        Me.cmdDrugSearch.Location = New System.Drawing.Point(401, 31)
        Me.cmdDrugSearch.Name = "cmdDrugSearch"
        Me.cmdDrugSearch.Size = New System.Drawing.Size(33, 30)
        Me.cmdDrugSearch.TabIndex = 983
        Me.cmdDrugSearch.UseVisualStyleBackColor = True
        '
        'lblDIDSTD
        '
        Me.lblDIDSTD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.lblDIDSTD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.lblDIDSTD.BackColor = System.Drawing.Color.Yellow
        Me.lblDIDSTD.Location = New System.Drawing.Point(150, 35)
        Me.lblDIDSTD.Name = "lblDIDSTD"
        Me.lblDIDSTD.Size = New System.Drawing.Size(245, 23)
        Me.lblDIDSTD.TabIndex = 829
        Me.lblDIDSTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(43, 38)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(101, 16)
        Me.Label28.TabIndex = 811
        Me.Label28.Text = "รหัสเวชภัณฑ์ รพ."
        '
        'txtUNIT_PACKING
        '
        Me.txtUNIT_PACKING.Location = New System.Drawing.Point(401, 98)
        Me.txtUNIT_PACKING.Name = "txtUNIT_PACKING"
        Me.txtUNIT_PACKING.Size = New System.Drawing.Size(194, 23)
        Me.txtUNIT_PACKING.TabIndex = 923
        '
        'txtDNAME
        '
        Me.txtDNAME.Location = New System.Drawing.Point(150, 66)
        Me.txtDNAME.Name = "txtDNAME"
        Me.txtDNAME.Size = New System.Drawing.Size(445, 23)
        Me.txtDNAME.TabIndex = 805
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(330, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 922
        Me.Label1.Text = "หน่วยบรรจุ"
        '
        'chkCancle
        '
        Me.chkCancle.AutoSize = True
        Me.chkCancle.ForeColor = System.Drawing.Color.Red
        Me.chkCancle.Location = New System.Drawing.Point(150, 136)
        Me.chkCancle.Name = "chkCancle"
        Me.chkCancle.Size = New System.Drawing.Size(117, 20)
        Me.chkCancle.TabIndex = 823
        Me.chkCancle.Text = "ยกเลิกการใช้งาน"
        Me.chkCancle.UseVisualStyleBackColor = True
        '
        'txtUNIT
        '
        Me.txtUNIT.BackColor = System.Drawing.Color.Yellow
        Me.txtUNIT.HidePromptOnLeave = True
        Me.txtUNIT.Location = New System.Drawing.Point(150, 97)
        Me.txtUNIT.Mask = "000"
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(40, 23)
        Me.txtUNIT.TabIndex = 918
        Me.txtUNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUNIT.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 820
        Me.Label3.Text = "ชื่อเวชภัณฑ์"
        '
        'cboUNIT
        '
        Me.cboUNIT.DropDownWidth = 140
        Me.cboUNIT.FormattingEnabled = True
        Me.cboUNIT.Location = New System.Drawing.Point(193, 97)
        Me.cboUNIT.Name = "cboUNIT"
        Me.cboUNIT.Size = New System.Drawing.Size(131, 24)
        Me.cboUNIT.TabIndex = 917
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(109, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 16)
        Me.Label8.TabIndex = 828
        Me.Label8.Text = "หน่วย"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(683, 416)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(107, 40)
        Me.cmdSAVE.TabIndex = 979
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'frmNondrugOnlineMapDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 468)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmNondrugOnlineMapDetail"
        Me.ShowInTaskbar = False
        Me.Text = "การปรับปรุงรายละเอียดเวชภัณฑ์ไม่ใช่ยาในเครือข่าย"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDIDSTD2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDNAME2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkCancle2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtUNIT2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboUNIT2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDrugSearch As System.Windows.Forms.Button
    Friend WithEvents lblDIDSTD As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtUNIT_PACKING As System.Windows.Forms.TextBox
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCancle As System.Windows.Forms.CheckBox
    Friend WithEvents txtUNIT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboUNIT As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
