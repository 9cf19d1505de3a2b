<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAncConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAncConfig))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.ancno = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.week_end = New System.Windows.Forms.NumericUpDown()
        Me.week_start = New System.Windows.Forms.NumericUpDown()
        Me.cmdRun = New System.Windows.Forms.Button()
        CType(Me.ancno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.week_end, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.week_start, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 54)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(468, 293)
        Me.ListView1.TabIndex = 927
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(432, 12)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(48, 36)
        Me.cmdDel.TabIndex = 933
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Image = My.Resources.Resources.a_add
        Me.cmdAdd.Location = New System.Drawing.Point(377, 12)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(48, 36)
        Me.cmdAdd.TabIndex = 934
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'ancno
        '
        Me.ancno.Location = New System.Drawing.Point(57, 20)
        Me.ancno.Name = "ancno"
        Me.ancno.Size = New System.Drawing.Size(35, 22)
        Me.ancno.TabIndex = 935
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 14)
        Me.Label6.TabIndex = 936
        Me.Label6.Text = "ช่วงที่"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(98, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 14)
        Me.Label1.TabIndex = 938
        Me.Label1.Text = "ตั้งแต่สัปดาห์ที่"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(234, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 940
        Me.Label2.Text = "ถึงสัปดาห์ที่"
        '
        'week_end
        '
        Me.week_end.Location = New System.Drawing.Point(305, 20)
        Me.week_end.Name = "week_end"
        Me.week_end.Size = New System.Drawing.Size(45, 22)
        Me.week_end.TabIndex = 939
        '
        'week_start
        '
        Me.week_start.Location = New System.Drawing.Point(183, 20)
        Me.week_start.Name = "week_start"
        Me.week_start.Size = New System.Drawing.Size(45, 22)
        Me.week_start.TabIndex = 941
        '
        'cmdRun
        '
        Me.cmdRun.Image = My.Resources.Resources.a_refresh
        Me.cmdRun.Location = New System.Drawing.Point(258, 353)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(222, 34)
        Me.cmdRun.TabIndex = 942
        Me.cmdRun.Text = "ปรับปรุงข้อมูลตามค่าที่กำหนดใหม่"
        Me.cmdRun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'frmAncConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 398)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.week_start)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.week_end)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ancno)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAncConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "กำหนดช่วงอายุครรภ์ การฝากครรภ์คุณภาพ"
        CType(Me.ancno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.week_end, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.week_start, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents ancno As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents week_end As System.Windows.Forms.NumericUpDown
    Friend WithEvents week_start As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdRun As System.Windows.Forms.Button
End Class
