<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptClaimLOG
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptClaimLOG))
    Me.Label7 = New System.Windows.Forms.Label()
    Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
    Me.cmdProcSearch = New System.Windows.Forms.Button()
    Me.Label79 = New System.Windows.Forms.Label()
    Me.lblSumPayAll = New System.Windows.Forms.Label()
    Me.Label80 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.ListView1 = New System.Windows.Forms.ListView()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.RadioButton1 = New System.Windows.Forms.RadioButton()
    Me.RadioButton2 = New System.Windows.Forms.RadioButton()
    Me.RadioButton3 = New System.Windows.Forms.RadioButton()
    Me.SuspendLayout()
    '
    'Label7
    '
    Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(600, 29)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(42, 17)
    Me.Label7.TabIndex = 818
    Me.Label7.Text = "ถึงวันที่"
    '
    'DateTimePicker2
    '
    Me.DateTimePicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DateTimePicker2.Location = New System.Drawing.Point(648, 23)
    Me.DateTimePicker2.Name = "DateTimePicker2"
    Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
    Me.DateTimePicker2.TabIndex = 819
    '
    'Label9
    '
    Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(334, 29)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(100, 17)
    Me.Label9.TabIndex = 816
    Me.Label9.Text = "รับบริการตั้งแต่วันที่"
    '
    'DateTimePicker1
    '
    Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DateTimePicker1.Location = New System.Drawing.Point(450, 23)
    Me.DateTimePicker1.Name = "DateTimePicker1"
    Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
    Me.DateTimePicker1.TabIndex = 817
    '
    'cmdProcSearch
    '
    Me.cmdProcSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdProcSearch.Image = My.Resources.Resources.a_search
    Me.cmdProcSearch.Location = New System.Drawing.Point(792, 20)
    Me.cmdProcSearch.Name = "cmdProcSearch"
    Me.cmdProcSearch.Size = New System.Drawing.Size(46, 28)
    Me.cmdProcSearch.TabIndex = 822
    Me.cmdProcSearch.UseVisualStyleBackColor = True
    '
    'Label79
    '
    Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label79.AutoSize = True
    Me.Label79.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Label79.Location = New System.Drawing.Point(530, 555)
    Me.Label79.Name = "Label79"
    Me.Label79.Size = New System.Drawing.Size(29, 17)
    Me.Label79.TabIndex = 967
    Me.Label79.Text = "บาท"
    '
    'lblSumPayAll
    '
    Me.lblSumPayAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSumPayAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.lblSumPayAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblSumPayAll.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.lblSumPayAll.Location = New System.Drawing.Point(415, 551)
    Me.lblSumPayAll.Name = "lblSumPayAll"
    Me.lblSumPayAll.Size = New System.Drawing.Size(109, 24)
    Me.lblSumPayAll.TabIndex = 966
    Me.lblSumPayAll.Text = "0.00"
    Me.lblSumPayAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label80
    '
    Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label80.AutoSize = True
    Me.Label80.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Label80.Location = New System.Drawing.Point(337, 555)
    Me.Label80.Name = "Label80"
    Me.Label80.Size = New System.Drawing.Size(72, 17)
    Me.Label80.TabIndex = 965
    Me.Label80.Text = "รวมค่าบริการ"
    '
    'Label3
    '
    Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(12, 555)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(43, 17)
    Me.Label3.TabIndex = 964
    Me.Label3.Text = "จำนวน"
    '
    'ListView1
    '
    Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ListView1.FullRowSelect = True
    Me.ListView1.Location = New System.Drawing.Point(12, 70)
    Me.ListView1.Name = "ListView1"
    Me.ListView1.Size = New System.Drawing.Size(826, 463)
    Me.ListView1.TabIndex = 963
    Me.ListView1.UseCompatibleStateImageBehavior = False
    '
    'Label1
    '
    Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Label1.Location = New System.Drawing.Point(809, 555)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(29, 17)
    Me.Label1.TabIndex = 970
    Me.Label1.Text = "บาท"
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Label2.Location = New System.Drawing.Point(694, 551)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(109, 24)
    Me.Label2.TabIndex = 969
    Me.Label2.Text = "0.00"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label4
    '
    Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Label4.Location = New System.Drawing.Point(575, 555)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(113, 17)
    Me.Label4.TabIndex = 968
    Me.Label4.Text = "รวมค่าบริการที่ชดเชย"
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "user_man_male.png")
    Me.ImageList1.Images.SetKeyName(1, "woman_256.png")
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Location = New System.Drawing.Point(12, 29)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(61, 21)
    Me.RadioButton1.TabIndex = 971
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "ทั้งหมด"
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.Location = New System.Drawing.Point(79, 29)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(78, 21)
    Me.RadioButton2.TabIndex = 972
    Me.RadioButton2.Text = "ชดเชยแล้ว"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton3
    '
    Me.RadioButton3.AutoSize = True
    Me.RadioButton3.Location = New System.Drawing.Point(163, 29)
    Me.RadioButton3.Name = "RadioButton3"
    Me.RadioButton3.Size = New System.Drawing.Size(81, 21)
    Me.RadioButton3.TabIndex = 973
    Me.RadioButton3.Text = "ยังไม่ชดเชย"
    Me.RadioButton3.UseVisualStyleBackColor = True
    '
    'frmRptClaimLOG
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(850, 594)
    Me.Controls.Add(Me.RadioButton3)
    Me.Controls.Add(Me.RadioButton2)
    Me.Controls.Add(Me.RadioButton1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label79)
    Me.Controls.Add(Me.lblSumPayAll)
    Me.Controls.Add(Me.Label80)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.ListView1)
    Me.Controls.Add(Me.cmdProcSearch)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.DateTimePicker2)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.DateTimePicker1)
    Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.Name = "frmRptClaimLOG"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "รายงานการชดเชยค่าบริการทางการแพทย์ กรณี อปท."
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdProcSearch As System.Windows.Forms.Button
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents lblSumPayAll As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
End Class
