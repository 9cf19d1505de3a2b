<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotherAndChild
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotherAndChild))
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.opt6 = New System.Windows.Forms.RadioButton()
        Me.opt5 = New System.Windows.Forms.RadioButton()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkNBcare1 = New System.Windows.Forms.CheckBox()
        Me.chkNBcare0 = New System.Windows.Forms.CheckBox()
        Me.cmdNBcare = New System.Windows.Forms.Button()
        Me.picNewborecare = New System.Windows.Forms.Button()
        Me.chkPostnatal1 = New System.Windows.Forms.CheckBox()
        Me.chkPostnatal0 = New System.Windows.Forms.CheckBox()
        Me.cmoPosnatal = New System.Windows.Forms.Button()
        Me.picPostnatal = New System.Windows.Forms.Button()
        Me.chkNB1 = New System.Windows.Forms.CheckBox()
        Me.chkNB0 = New System.Windows.Forms.CheckBox()
        Me.cmdNewborn = New System.Windows.Forms.Button()
        Me.picNewborn = New System.Windows.Forms.Button()
        Me.chkLabor1 = New System.Windows.Forms.CheckBox()
        Me.chkLabor0 = New System.Windows.Forms.CheckBox()
        Me.cmdLabor = New System.Windows.Forms.Button()
        Me.picLABOR = New System.Windows.Forms.Button()
        Me.chkANC1 = New System.Windows.Forms.CheckBox()
        Me.chkANC0 = New System.Windows.Forms.CheckBox()
        Me.cmdANC = New System.Windows.Forms.Button()
        Me.chkPrenatal1 = New System.Windows.Forms.CheckBox()
        Me.cmdPrenatal = New System.Windows.Forms.Button()
        Me.chkPrenatal0 = New System.Windows.Forms.CheckBox()
        Me.picPrenatal = New System.Windows.Forms.Button()
        Me.picANC = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(12, 27)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(180, 18)
        Me.opt1.TabIndex = 0
        Me.opt1.Text = "ข้อมูลการตั้งครรภ์ (PRENATAL)"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(12, 51)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(145, 18)
        Me.opt2.TabIndex = 1
        Me.opt2.Text = "ข้อมูลการตั้งครรภ์ (ANC)"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(12, 75)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(150, 18)
        Me.opt3.TabIndex = 2
        Me.opt3.Text = "ข้อมูลการคลอด (LABOR)"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(12, 99)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(208, 18)
        Me.opt4.TabIndex = 3
        Me.opt4.Text = "ข้อมูลการเด็กแรกคลอด (NEWBORN)"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt6
        '
        Me.opt6.AutoSize = True
        Me.opt6.Location = New System.Drawing.Point(12, 147)
        Me.opt6.Name = "opt6"
        Me.opt6.Size = New System.Drawing.Size(247, 18)
        Me.opt6.TabIndex = 5
        Me.opt6.Text = "ข้อมูลการเยี่ยมเด็กคลอด (NEWBORN CARE)"
        Me.opt6.UseVisualStyleBackColor = True
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(12, 123)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(240, 18)
        Me.opt5.TabIndex = 4
        Me.opt5.Text = "ข้อมูลการเยี่ยมแม่หลังคลอด (POSTNATAL)"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(283, 27)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(672, 316)
        Me.ListView1.TabIndex = 743
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.chkNBcare1)
        Me.Panel1.Controls.Add(Me.chkNBcare0)
        Me.Panel1.Controls.Add(Me.cmdNBcare)
        Me.Panel1.Controls.Add(Me.picNewborecare)
        Me.Panel1.Controls.Add(Me.chkPostnatal1)
        Me.Panel1.Controls.Add(Me.chkPostnatal0)
        Me.Panel1.Controls.Add(Me.cmoPosnatal)
        Me.Panel1.Controls.Add(Me.picPostnatal)
        Me.Panel1.Controls.Add(Me.chkNB1)
        Me.Panel1.Controls.Add(Me.chkNB0)
        Me.Panel1.Controls.Add(Me.cmdNewborn)
        Me.Panel1.Controls.Add(Me.picNewborn)
        Me.Panel1.Controls.Add(Me.chkLabor1)
        Me.Panel1.Controls.Add(Me.chkLabor0)
        Me.Panel1.Controls.Add(Me.cmdLabor)
        Me.Panel1.Controls.Add(Me.picLABOR)
        Me.Panel1.Controls.Add(Me.chkANC1)
        Me.Panel1.Controls.Add(Me.chkANC0)
        Me.Panel1.Controls.Add(Me.cmdANC)
        Me.Panel1.Controls.Add(Me.chkPrenatal1)
        Me.Panel1.Controls.Add(Me.cmdPrenatal)
        Me.Panel1.Controls.Add(Me.chkPrenatal0)
        Me.Panel1.Controls.Add(Me.picPrenatal)
        Me.Panel1.Controls.Add(Me.picANC)
        Me.Panel1.Location = New System.Drawing.Point(8, 401)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(963, 222)
        Me.Panel1.TabIndex = 744
        '
        'chkNBcare1
        '
        Me.chkNBcare1.AutoSize = True
        Me.chkNBcare1.ForeColor = System.Drawing.Color.Crimson
        Me.chkNBcare1.Location = New System.Drawing.Point(802, 191)
        Me.chkNBcare1.Name = "chkNBcare1"
        Me.chkNBcare1.Size = New System.Drawing.Size(152, 18)
        Me.chkNBcare1.TabIndex = 25
        Me.chkNBcare1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkNBcare1.UseVisualStyleBackColor = True
        '
        'chkNBcare0
        '
        Me.chkNBcare0.AutoSize = True
        Me.chkNBcare0.Location = New System.Drawing.Point(802, 167)
        Me.chkNBcare0.Name = "chkNBcare0"
        Me.chkNBcare0.Size = New System.Drawing.Size(139, 18)
        Me.chkNBcare0.TabIndex = 24
        Me.chkNBcare0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkNBcare0.UseVisualStyleBackColor = True
        '
        'cmdNBcare
        '
        Me.cmdNBcare.Location = New System.Drawing.Point(802, 138)
        Me.cmdNBcare.Name = "cmdNBcare"
        Me.cmdNBcare.Size = New System.Drawing.Size(126, 23)
        Me.cmdNBcare.TabIndex = 23
        Me.cmdNBcare.Text = "NEWBORN CARE"
        Me.cmdNBcare.UseVisualStyleBackColor = True
        '
        'picNewborecare
        '
        Me.picNewborecare.Enabled = False
        Me.picNewborecare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picNewborecare.Image = My.Resources.Resources.babyvisit
        Me.picNewborecare.Location = New System.Drawing.Point(802, 22)
        Me.picNewborecare.Name = "picNewborecare"
        Me.picNewborecare.Size = New System.Drawing.Size(126, 110)
        Me.picNewborecare.TabIndex = 22
        Me.picNewborecare.UseVisualStyleBackColor = True
        '
        'chkPostnatal1
        '
        Me.chkPostnatal1.AutoSize = True
        Me.chkPostnatal1.ForeColor = System.Drawing.Color.Crimson
        Me.chkPostnatal1.Location = New System.Drawing.Point(643, 190)
        Me.chkPostnatal1.Name = "chkPostnatal1"
        Me.chkPostnatal1.Size = New System.Drawing.Size(152, 18)
        Me.chkPostnatal1.TabIndex = 21
        Me.chkPostnatal1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkPostnatal1.UseVisualStyleBackColor = True
        '
        'chkPostnatal0
        '
        Me.chkPostnatal0.AutoSize = True
        Me.chkPostnatal0.Location = New System.Drawing.Point(643, 166)
        Me.chkPostnatal0.Name = "chkPostnatal0"
        Me.chkPostnatal0.Size = New System.Drawing.Size(139, 18)
        Me.chkPostnatal0.TabIndex = 20
        Me.chkPostnatal0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkPostnatal0.UseVisualStyleBackColor = True
        '
        'cmoPosnatal
        '
        Me.cmoPosnatal.Location = New System.Drawing.Point(643, 137)
        Me.cmoPosnatal.Name = "cmoPosnatal"
        Me.cmoPosnatal.Size = New System.Drawing.Size(126, 23)
        Me.cmoPosnatal.TabIndex = 19
        Me.cmoPosnatal.Text = "POSTNATAL"
        Me.cmoPosnatal.UseVisualStyleBackColor = True
        '
        'picPostnatal
        '
        Me.picPostnatal.Enabled = False
        Me.picPostnatal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picPostnatal.Image = My.Resources.Resources.momvisit
        Me.picPostnatal.Location = New System.Drawing.Point(643, 21)
        Me.picPostnatal.Name = "picPostnatal"
        Me.picPostnatal.Size = New System.Drawing.Size(126, 110)
        Me.picPostnatal.TabIndex = 18
        Me.picPostnatal.UseVisualStyleBackColor = True
        '
        'chkNB1
        '
        Me.chkNB1.AutoSize = True
        Me.chkNB1.ForeColor = System.Drawing.Color.Crimson
        Me.chkNB1.Location = New System.Drawing.Point(483, 190)
        Me.chkNB1.Name = "chkNB1"
        Me.chkNB1.Size = New System.Drawing.Size(152, 18)
        Me.chkNB1.TabIndex = 17
        Me.chkNB1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkNB1.UseVisualStyleBackColor = True
        '
        'chkNB0
        '
        Me.chkNB0.AutoSize = True
        Me.chkNB0.Location = New System.Drawing.Point(483, 166)
        Me.chkNB0.Name = "chkNB0"
        Me.chkNB0.Size = New System.Drawing.Size(139, 18)
        Me.chkNB0.TabIndex = 16
        Me.chkNB0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkNB0.UseVisualStyleBackColor = True
        '
        'cmdNewborn
        '
        Me.cmdNewborn.Location = New System.Drawing.Point(483, 137)
        Me.cmdNewborn.Name = "cmdNewborn"
        Me.cmdNewborn.Size = New System.Drawing.Size(126, 23)
        Me.cmdNewborn.TabIndex = 15
        Me.cmdNewborn.Text = "NEWBORN"
        Me.cmdNewborn.UseVisualStyleBackColor = True
        '
        'picNewborn
        '
        Me.picNewborn.Enabled = False
        Me.picNewborn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picNewborn.Image = My.Resources.Resources.baby2
        Me.picNewborn.Location = New System.Drawing.Point(483, 21)
        Me.picNewborn.Name = "picNewborn"
        Me.picNewborn.Size = New System.Drawing.Size(126, 110)
        Me.picNewborn.TabIndex = 14
        Me.picNewborn.UseVisualStyleBackColor = True
        '
        'chkLabor1
        '
        Me.chkLabor1.AutoSize = True
        Me.chkLabor1.ForeColor = System.Drawing.Color.Crimson
        Me.chkLabor1.Location = New System.Drawing.Point(323, 191)
        Me.chkLabor1.Name = "chkLabor1"
        Me.chkLabor1.Size = New System.Drawing.Size(152, 18)
        Me.chkLabor1.TabIndex = 13
        Me.chkLabor1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkLabor1.UseVisualStyleBackColor = True
        '
        'chkLabor0
        '
        Me.chkLabor0.AutoSize = True
        Me.chkLabor0.Location = New System.Drawing.Point(323, 167)
        Me.chkLabor0.Name = "chkLabor0"
        Me.chkLabor0.Size = New System.Drawing.Size(139, 18)
        Me.chkLabor0.TabIndex = 12
        Me.chkLabor0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkLabor0.UseVisualStyleBackColor = True
        '
        'cmdLabor
        '
        Me.cmdLabor.Location = New System.Drawing.Point(323, 138)
        Me.cmdLabor.Name = "cmdLabor"
        Me.cmdLabor.Size = New System.Drawing.Size(126, 23)
        Me.cmdLabor.TabIndex = 11
        Me.cmdLabor.Text = "LABOR"
        Me.cmdLabor.UseVisualStyleBackColor = True
        '
        'picLABOR
        '
        Me.picLABOR.Enabled = False
        Me.picLABOR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picLABOR.Image = My.Resources.Resources.lobour
        Me.picLABOR.Location = New System.Drawing.Point(323, 22)
        Me.picLABOR.Name = "picLABOR"
        Me.picLABOR.Size = New System.Drawing.Size(126, 110)
        Me.picLABOR.TabIndex = 10
        Me.picLABOR.UseVisualStyleBackColor = True
        '
        'chkANC1
        '
        Me.chkANC1.AutoSize = True
        Me.chkANC1.ForeColor = System.Drawing.Color.Crimson
        Me.chkANC1.Location = New System.Drawing.Point(167, 190)
        Me.chkANC1.Name = "chkANC1"
        Me.chkANC1.Size = New System.Drawing.Size(152, 18)
        Me.chkANC1.TabIndex = 9
        Me.chkANC1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkANC1.UseVisualStyleBackColor = True
        '
        'chkANC0
        '
        Me.chkANC0.AutoSize = True
        Me.chkANC0.Location = New System.Drawing.Point(167, 166)
        Me.chkANC0.Name = "chkANC0"
        Me.chkANC0.Size = New System.Drawing.Size(139, 18)
        Me.chkANC0.TabIndex = 8
        Me.chkANC0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkANC0.UseVisualStyleBackColor = True
        '
        'cmdANC
        '
        Me.cmdANC.Location = New System.Drawing.Point(167, 137)
        Me.cmdANC.Name = "cmdANC"
        Me.cmdANC.Size = New System.Drawing.Size(126, 23)
        Me.cmdANC.TabIndex = 7
        Me.cmdANC.Text = "ANC"
        Me.cmdANC.UseVisualStyleBackColor = True
        '
        'chkPrenatal1
        '
        Me.chkPrenatal1.AutoSize = True
        Me.chkPrenatal1.ForeColor = System.Drawing.Color.Crimson
        Me.chkPrenatal1.Location = New System.Drawing.Point(14, 190)
        Me.chkPrenatal1.Name = "chkPrenatal1"
        Me.chkPrenatal1.Size = New System.Drawing.Size(152, 18)
        Me.chkPrenatal1.TabIndex = 6
        Me.chkPrenatal1.Text = "ข้อมูลไม่ผ่านการตรวจสอบ"
        Me.chkPrenatal1.UseVisualStyleBackColor = True
        '
        'cmdPrenatal
        '
        Me.cmdPrenatal.Location = New System.Drawing.Point(14, 137)
        Me.cmdPrenatal.Name = "cmdPrenatal"
        Me.cmdPrenatal.Size = New System.Drawing.Size(126, 23)
        Me.cmdPrenatal.TabIndex = 5
        Me.cmdPrenatal.Text = "PRENATAL"
        Me.cmdPrenatal.UseVisualStyleBackColor = True
        '
        'chkPrenatal0
        '
        Me.chkPrenatal0.AutoSize = True
        Me.chkPrenatal0.Location = New System.Drawing.Point(14, 166)
        Me.chkPrenatal0.Name = "chkPrenatal0"
        Me.chkPrenatal0.Size = New System.Drawing.Size(139, 18)
        Me.chkPrenatal0.TabIndex = 4
        Me.chkPrenatal0.Text = "ข้อมูลผ่านการตรวจสอบ"
        Me.chkPrenatal0.UseVisualStyleBackColor = True
        '
        'picPrenatal
        '
        Me.picPrenatal.Enabled = False
        Me.picPrenatal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picPrenatal.Image = My.Resources.Resources.pregnant_2561
        Me.picPrenatal.Location = New System.Drawing.Point(14, 21)
        Me.picPrenatal.Name = "picPrenatal"
        Me.picPrenatal.Size = New System.Drawing.Size(126, 110)
        Me.picPrenatal.TabIndex = 3
        Me.picPrenatal.UseVisualStyleBackColor = True
        '
        'picANC
        '
        Me.picANC.Enabled = False
        Me.picANC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picANC.Image = My.Resources.Resources.anc2
        Me.picANC.Location = New System.Drawing.Point(167, 21)
        Me.picANC.Name = "picANC"
        Me.picANC.Size = New System.Drawing.Size(126, 110)
        Me.picANC.TabIndex = 2
        Me.picANC.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(280, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 14)
        Me.Label2.TabIndex = 745
        Me.Label2.Text = "รายชื่อ"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(280, 346)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 14)
        Me.Label1.TabIndex = 747
        Me.Label1.Text = "จำนวน"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 14)
        Me.Label3.TabIndex = 748
        Me.Label3.Text = "ข้อมูลการตั้งครรภ์ของ"
        '
        'frmMotherAndChild
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(983, 632)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.opt6)
        Me.Controls.Add(Me.opt5)
        Me.Controls.Add(Me.opt4)
        Me.Controls.Add(Me.opt3)
        Me.Controls.Add(Me.opt2)
        Me.Controls.Add(Me.opt1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMotherAndChild"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบการจัดการข้อมูลแม่และเด็ก"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt6 As System.Windows.Forms.RadioButton
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picANC As System.Windows.Forms.Button
    Friend WithEvents picPrenatal As System.Windows.Forms.Button
    Friend WithEvents chkANC1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkANC0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdANC As System.Windows.Forms.Button
    Friend WithEvents chkPrenatal1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrenatal As System.Windows.Forms.Button
    Friend WithEvents chkPrenatal0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkNB1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNB0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdNewborn As System.Windows.Forms.Button
    Friend WithEvents picNewborn As System.Windows.Forms.Button
    Friend WithEvents chkLabor1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabor0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLabor As System.Windows.Forms.Button
    Friend WithEvents picLABOR As System.Windows.Forms.Button
    Friend WithEvents chkPostnatal1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostnatal0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmoPosnatal As System.Windows.Forms.Button
    Friend WithEvents picPostnatal As System.Windows.Forms.Button
    Friend WithEvents chkNBcare1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNBcare0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdNBcare As System.Windows.Forms.Button
    Friend WithEvents picNewborecare As System.Windows.Forms.Button
End Class
