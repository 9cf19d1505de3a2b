<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDFT_Disability
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDFT_Disability))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.chkVHID = New System.Windows.Forms.CheckBox()
        Me.cboVHID = New System.Windows.Forms.ComboBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.cboDISABTYPE = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cmdGIS = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(877, 272)
        Me.ListView1.TabIndex = 1021
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = Global.FenvaTro.My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(895, 59)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(108, 37)
        Me.cmdPrintReport1.TabIndex = 1023
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Image = Global.FenvaTro.My.Resources.Resources.a_process
        Me.cmdProcess.Location = New System.Drawing.Point(895, 12)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(108, 41)
        Me.cmdProcess.TabIndex = 1022
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'chkVHID
        '
        Me.chkVHID.AutoSize = True
        Me.chkVHID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVHID.Location = New System.Drawing.Point(539, 293)
        Me.chkVHID.Name = "chkVHID"
        Me.chkVHID.Size = New System.Drawing.Size(79, 21)
        Me.chkVHID.TabIndex = 1045
        Me.chkVHID.Text = "เลือก อสม."
        Me.chkVHID.UseVisualStyleBackColor = True
        '
        'cboVHID
        '
        Me.cboVHID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboVHID.FormattingEnabled = True
        Me.cboVHID.Location = New System.Drawing.Point(625, 290)
        Me.cboVHID.Name = "cboVHID"
        Me.cboVHID.Size = New System.Drawing.Size(252, 25)
        Me.cboVHID.TabIndex = 1046
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(155, 290)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(83, 25)
        Me.txtPROVIDER.TabIndex = 1043
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(244, 290)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(289, 25)
        Me.cboPROVIDER.TabIndex = 1044
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(13, 293)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(141, 17)
        Me.Label39.TabIndex = 1042
        Me.Label39.Text = "ผู้ให้บริการ (หมอครอบครัว)"
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport2.Image = Global.FenvaTro.My.Resources.Resources.a_print
        Me.cmdPrintReport2.Location = New System.Drawing.Point(899, 337)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(108, 37)
        Me.cmdPrintReport2.TabIndex = 1048
        Me.cmdPrintReport2.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = Global.FenvaTro.My.Resources.Resources.a_process
        Me.Button1.Location = New System.Drawing.Point(899, 290)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 41)
        Me.Button1.TabIndex = 1047
        Me.Button1.Text = "ประมวลผล"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 568)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 17)
        Me.Label3.TabIndex = 1050
        Me.Label3.Text = "จำนวน"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(12, 358)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(881, 204)
        Me.ListView2.TabIndex = 1049
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"พิการแต่กำเนิด", "พิการจากการบาดเจ็บ", "พิการจากโรค"})
        Me.ComboBox1.Location = New System.Drawing.Point(489, 331)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(197, 25)
        Me.ComboBox1.TabIndex = 1054
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(383, 333)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(112, 21)
        Me.CheckBox2.TabIndex = 1053
        Me.CheckBox2.Text = "สาเหตุความพิการ"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'cboDISABTYPE
        '
        Me.cboDISABTYPE.DropDownWidth = 350
        Me.cboDISABTYPE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboDISABTYPE.FormattingEnabled = True
        Me.cboDISABTYPE.Location = New System.Drawing.Point(134, 330)
        Me.cboDISABTYPE.Name = "cboDISABTYPE"
        Me.cboDISABTYPE.Size = New System.Drawing.Size(230, 25)
        Me.cboDISABTYPE.TabIndex = 1052
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(13, 332)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(117, 21)
        Me.CheckBox1.TabIndex = 1051
        Me.CheckBox1.Text = "ประเภทความพิการ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cmdGIS
        '
        Me.cmdGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGIS.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdGIS.Image = Global.FenvaTro.My.Resources.Resources.a_location
        Me.cmdGIS.Location = New System.Drawing.Point(895, 102)
        Me.cmdGIS.Name = "cmdGIS"
        Me.cmdGIS.Size = New System.Drawing.Size(108, 37)
        Me.cmdGIS.TabIndex = 1055
        Me.cmdGIS.Text = "GIS"
        Me.cmdGIS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGIS.UseVisualStyleBackColor = True
        '
        'frmDFT_Disability
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 601)
        Me.Controls.Add(Me.cmdGIS)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.cboDISABTYPE)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkVHID)
        Me.Controls.Add(Me.cboVHID)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDFT_Disability"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานแสดงผู้พิการ ที่รับผิดชอบ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents chkVHID As System.Windows.Forms.CheckBox
    Friend WithEvents cboVHID As System.Windows.Forms.ComboBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboDISABTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGIS As System.Windows.Forms.Button
End Class
