<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErrorList))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optDrug = New System.Windows.Forms.RadioButton
        Me.optAccident = New System.Windows.Forms.RadioButton
        Me.optCharge = New System.Windows.Forms.RadioButton
        Me.optProced = New System.Windows.Forms.RadioButton
        Me.optDiag = New System.Windows.Forms.RadioButton
        Me.optService = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnLastPage = New System.Windows.Forms.Button
        Me.btnNextPage = New System.Windows.Forms.Button
        Me.btnPreviousPage = New System.Windows.Forms.Button
        Me.txtPageSize = New System.Windows.Forms.TextBox
        Me.txtDisplayPageNo = New System.Windows.Forms.TextBox
        Me.btnFirstPage = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 42)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(841, 377)
        Me.DataGridView1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(178, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 17)
        Me.Label3.TabIndex = 760
        Me.Label3.Text = "FILE"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 17)
        Me.Label2.TabIndex = 759
        Me.Label2.Text = "ข้อมูลที่ไม่ผ่านการตรวจสอบแฟ้ม"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 430)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 17)
        Me.Label1.TabIndex = 761
        Me.Label1.Text = "จำนวน"
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView3.Location = New System.Drawing.Point(12, 476)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(841, 171)
        Me.ListView3.TabIndex = 762
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 453)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 17)
        Me.Label4.TabIndex = 763
        Me.Label4.Text = "รายละเอียดข้อมูลที่ไม่ผ่านการตรวจสอบ"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optDrug)
        Me.Panel1.Controls.Add(Me.optAccident)
        Me.Panel1.Controls.Add(Me.optCharge)
        Me.Panel1.Controls.Add(Me.optProced)
        Me.Panel1.Controls.Add(Me.optDiag)
        Me.Panel1.Controls.Add(Me.optService)
        Me.Panel1.Location = New System.Drawing.Point(178, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(675, 25)
        Me.Panel1.TabIndex = 764
        '
        'optDrug
        '
        Me.optDrug.AutoSize = True
        Me.optDrug.Location = New System.Drawing.Point(366, 1)
        Me.optDrug.Name = "optDrug"
        Me.optDrug.Size = New System.Drawing.Size(92, 21)
        Me.optDrug.TabIndex = 5
        Me.optDrug.TabStop = True
        Me.optDrug.Text = "DRUG_OPD"
        Me.optDrug.UseVisualStyleBackColor = True
        '
        'optAccident
        '
        Me.optAccident.AutoSize = True
        Me.optAccident.Location = New System.Drawing.Point(575, 1)
        Me.optAccident.Name = "optAccident"
        Me.optAccident.Size = New System.Drawing.Size(86, 21)
        Me.optAccident.TabIndex = 4
        Me.optAccident.TabStop = True
        Me.optAccident.Text = "ACCIDENT"
        Me.optAccident.UseVisualStyleBackColor = True
        '
        'optCharge
        '
        Me.optCharge.AutoSize = True
        Me.optCharge.Location = New System.Drawing.Point(468, 1)
        Me.optCharge.Name = "optCharge"
        Me.optCharge.Size = New System.Drawing.Size(106, 21)
        Me.optCharge.TabIndex = 3
        Me.optCharge.TabStop = True
        Me.optCharge.Text = "CHARGE_OPD"
        Me.optCharge.UseVisualStyleBackColor = True
        '
        'optProced
        '
        Me.optProced.AutoSize = True
        Me.optProced.Location = New System.Drawing.Point(237, 1)
        Me.optProced.Name = "optProced"
        Me.optProced.Size = New System.Drawing.Size(130, 21)
        Me.optProced.TabIndex = 2
        Me.optProced.TabStop = True
        Me.optProced.Text = "PROCEDURE_OPD"
        Me.optProced.UseVisualStyleBackColor = True
        '
        'optDiag
        '
        Me.optDiag.AutoSize = True
        Me.optDiag.Location = New System.Drawing.Point(102, 1)
        Me.optDiag.Name = "optDiag"
        Me.optDiag.Size = New System.Drawing.Size(123, 21)
        Me.optDiag.TabIndex = 1
        Me.optDiag.TabStop = True
        Me.optDiag.Text = "DIAGNOSIS_OPD"
        Me.optDiag.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(12, 1)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(74, 21)
        Me.optService.TabIndex = 0
        Me.optService.TabStop = True
        Me.optService.Text = "SERVICE"
        Me.optService.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(230, 430)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(308, 17)
        Me.Label5.TabIndex = 765
        Me.Label5.Text = """คลิก"" เพื่อดูรายละเอียด Error ""ดับเบิ้ลคลิก"" เพื่อเลือกรายการ"
        '
        'btnLastPage
        '
        Me.btnLastPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLastPage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLastPage.Location = New System.Drawing.Point(813, 426)
        Me.btnLastPage.Name = "btnLastPage"
        Me.btnLastPage.Size = New System.Drawing.Size(38, 26)
        Me.btnLastPage.TabIndex = 833
        Me.btnLastPage.Text = ">|"
        Me.btnLastPage.UseVisualStyleBackColor = True
        '
        'btnNextPage
        '
        Me.btnNextPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextPage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNextPage.Location = New System.Drawing.Point(769, 426)
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Size = New System.Drawing.Size(38, 26)
        Me.btnNextPage.TabIndex = 832
        Me.btnNextPage.Text = ">"
        Me.btnNextPage.UseVisualStyleBackColor = True
        '
        'btnPreviousPage
        '
        Me.btnPreviousPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviousPage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPreviousPage.Location = New System.Drawing.Point(584, 426)
        Me.btnPreviousPage.Name = "btnPreviousPage"
        Me.btnPreviousPage.Size = New System.Drawing.Size(38, 26)
        Me.btnPreviousPage.TabIndex = 831
        Me.btnPreviousPage.Text = "<"
        Me.btnPreviousPage.UseVisualStyleBackColor = True
        '
        'txtPageSize
        '
        Me.txtPageSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPageSize.Location = New System.Drawing.Point(668, 453)
        Me.txtPageSize.Name = "txtPageSize"
        Me.txtPageSize.Size = New System.Drawing.Size(44, 25)
        Me.txtPageSize.TabIndex = 830
        Me.txtPageSize.Text = "100"
        Me.txtPageSize.Visible = False
        '
        'txtDisplayPageNo
        '
        Me.txtDisplayPageNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisplayPageNo.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDisplayPageNo.Location = New System.Drawing.Point(628, 425)
        Me.txtDisplayPageNo.Name = "txtDisplayPageNo"
        Me.txtDisplayPageNo.Size = New System.Drawing.Size(135, 25)
        Me.txtDisplayPageNo.TabIndex = 829
        Me.txtDisplayPageNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnFirstPage
        '
        Me.btnFirstPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFirstPage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnFirstPage.Location = New System.Drawing.Point(540, 426)
        Me.btnFirstPage.Name = "btnFirstPage"
        Me.btnFirstPage.Size = New System.Drawing.Size(38, 26)
        Me.btnFirstPage.TabIndex = 828
        Me.btnFirstPage.Text = "|<"
        Me.btnFirstPage.UseVisualStyleBackColor = True
        '
        'frmErrorList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 661)
        Me.Controls.Add(Me.btnLastPage)
        Me.Controls.Add(Me.btnNextPage)
        Me.Controls.Add(Me.btnPreviousPage)
        Me.Controls.Add(Me.txtPageSize)
        Me.Controls.Add(Me.txtDisplayPageNo)
        Me.Controls.Add(Me.btnFirstPage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListView3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmErrorList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลที่ไม่ผ่านการตรวจสอบ"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optCharge As System.Windows.Forms.RadioButton
    Friend WithEvents optProced As System.Windows.Forms.RadioButton
    Friend WithEvents optDiag As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optAccident As System.Windows.Forms.RadioButton
    Friend WithEvents optDrug As System.Windows.Forms.RadioButton
    Friend WithEvents btnLastPage As System.Windows.Forms.Button
    Friend WithEvents btnNextPage As System.Windows.Forms.Button
    Friend WithEvents btnPreviousPage As System.Windows.Forms.Button
    Friend WithEvents txtPageSize As System.Windows.Forms.TextBox
    Friend WithEvents txtDisplayPageNo As System.Windows.Forms.TextBox
    Friend WithEvents btnFirstPage As System.Windows.Forms.Button
End Class
