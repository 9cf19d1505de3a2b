' Shows a KPI report window with a tree of active KPI items on the left and a web browser pane on
' the right. Loading the form only starts Timer1, and its first tick runs contest once and then
' stops the timer, so setup happens after the form is shown. contest reads connection settings
' from l_config_mypcu_pro and hands them to ClsDataAccess3. Only when that connection opens does
' it fill the tree, set the start date, read the hospital name and call ShowGyear. Any exception
' in that step leaves TreeView1 disabled.
Imports WebCam_Capture
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Dim ID As String = ""
    Dim tmpGraphtype As String = ""
    Dim tmpReportName As String = ""
    Dim tmpHospName As String = ""
    Dim tmpType As Boolean = False
    Dim tmpCaption1 As String = ""
    Dim tmpCaption2 As String = ""
    Dim tmpNeg As Boolean = False
    Dim tmpHosp As String = ""
    ''' <summary>
    ''' Holds HOSPNAME from the first l_confighcode row, filled by contest only after a successful
    ''' connection; otherwise it stays empty.
    ''' </summary>
    Dim tmpHospName2 As String = ""
    Dim tmpItem As String = ""
    Dim tmpShowType As String = ""
    Dim tmpShowType2 As String = ""
    Dim LABEL As String = ""
    Dim VALUE1 As String = ""
    Dim VALUE2 As String = ""
    Dim VALUE3 As String = ""
    Dim VALUE4 As String = ""
    Dim VALUE5 As String = ""
    Dim VALUE6 As String = ""
    Dim VALUE7 As String = ""
    Dim VALUE8 As String = ""
    Dim VALUE9 As String = ""
    Dim VALUE10 As String = ""
    Dim VALUE11 As String = ""
    Dim VALUE13 As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base form release its resources even if disposing the
        ' component container throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKpiPro))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.cboHosp = New System.Windows.Forms.ComboBox()
        Me.chk3 = New System.Windows.Forms.RadioButton()
        Me.chk1 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.cbo1)
        Me.Panel3.Location = New System.Drawing.Point(513, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(251, 42)
        Me.Panel3.TabIndex = 921
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 14)
        Me.Label1.TabIndex = 914
        Me.Label1.Text = "เลือกปีงบประมาณ"
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(116, 6)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(121, 22)
        Me.cbo1.TabIndex = 0
        '
        'cboHosp
        '
        Me.cboHosp.FormattingEnabled = True
        Me.cboHosp.Location = New System.Drawing.Point(173, 16)
        Me.cboHosp.Name = "cboHosp"
        Me.cboHosp.Size = New System.Drawing.Size(334, 22)
        Me.cboHosp.TabIndex = 920
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(83, 17)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(84, 18)
        Me.chk3.TabIndex = 919
        Me.chk3.Text = "หน่วยบริการ"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Checked = True
        Me.chk1.Location = New System.Drawing.Point(15, 17)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(62, 18)
        Me.chk1.TabIndex = 918
        Me.chk1.TabStop = True
        Me.chk1.Text = "ทั้งหมด"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Location = New System.Drawing.Point(507, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 36)
        Me.Panel2.TabIndex = 917
        Me.Panel2.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(254, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 14)
        Me.Label2.TabIndex = 814
        Me.Label2.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(302, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 22)
        Me.DateTimePicker2.TabIndex = 815
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 14)
        Me.Label9.TabIndex = 812
        Me.Label9.Text = "ประมวล ระหว่างวันที่"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(113, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 22)
        Me.DateTimePicker1.TabIndex = 813
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Location = New System.Drawing.Point(360, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 578)
        Me.Panel1.TabIndex = 916
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(-1, -1)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(597, 578)
        Me.WebBrowser1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 14)
        Me.Label3.TabIndex = 915
        Me.Label3.Text = "รายการ"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(12, 59)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(342, 578)
        Me.TreeView1.TabIndex = 914
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Folder Close.png")
        Me.ImageList1.Images.SetKeyName(1, "Folder Open (1).png")
        '
        'Timer1
        '
        '
        'frmKpiPro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 647)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cboHosp)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TreeView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKpiPro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบรายงานและติดตามการดำนเนิการ (MyData)"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHosp As System.Windows.Forms.ComboBox
    Friend WithEvents chk3 As System.Windows.Forms.RadioButton
    Friend WithEvents chk1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    Private Sub frmKpiPro_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Defers the database work to Timer1_Tick so the form can paint before the queries run.
        Timer1.Enabled = True
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim dss As DataSet
        Dim DBIPServer3 As String = ""
        Dim User As String = ""
        Dim pp As String = ""
        Dim DBPortServer3 As String = ""
        Dim databases As String = ""
        ' Row '01' must exist; with no such row no connection is attempted and the tree keeps its
        ' designer state.
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dss.Tables(0).Rows.Count > 0 Then
            DBIPServer3 = dss.Tables(0).Rows(0)("HOST")
            User = dss.Tables(0).Rows(0)("USERNAME")
            pp = dss.Tables(0).Rows(0)("PASSWORD")
            DBPortServer3 = dss.Tables(0).Rows(0)("PORT")
            databases = dss.Tables(0).Rows(0)("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = DBIPServer3
            ClsDataAccess3.G_DBPortServer3 = DBPortServer3
            ClsDataAccess3.G_DBUserName3 = User
            ClsDataAccess3.G_DBPassword3 = pp
            ClsDataAccess3.G_DBName3 = databases

            Try
                If (ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True) Then
                    TreeView1.Enabled = True
                    Cursor.Current = Cursors.WaitCursor

                    Call FillTreeFirst()

                    'ประมวล ระหว่างวันที่
                    Dim a1 As String
                    ' The first four characters are read as a year and reduced by 543, and the
                    ' next four are kept as month and day, e.g. "25670315..." gives "20240315".
                    a1 = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
                    ' The month is compared as a number. For "20240315", 03 < 10, so the year
                    ' becomes 2024+542 = 2566 and the date is 1 October of the previous year. For
                    ' month 11 it would be 2567, the same year. The result is parsed with the
                    ' current culture's calendar.
                    If a1.Substring(4, 2) < 10 Then
                        DateTimePicker1.Value = DateTime.ParseExact(a1.ToString.Substring(0, 4) + 542 & "1001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    Else
                        DateTimePicker1.Value = DateTime.ParseExact(a1.ToString.Substring(0, 4) + 543 & "1001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If

                    Dim dss2 As DataSet
                    dss2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPNAME", "l_confighcode", "")
                    If dss2.Tables(0).Rows.Count > 0 Then
                        tmpHospName2 = dss2.Tables(0).Rows(0)("HOSPNAME")
                    End If

                    ShowGyear()
                    Cursor.Current = Cursors.Default
                Else
                    TreeView1.Enabled = False
                End If
            Catch ex As Exception
                ' An exception part-way through may leave the date or hospital name already set
                ' while the tree is disabled.
                TreeView1.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call contest()
        ' The timer is disabled after contest returns. Because contest runs synchronously on the
        ' UI thread, no second tick runs in between, so the tick body executes once.
        Timer1.Enabled = False
    End Sub

    Private Sub FillTreeFirst()
        Dim Str As String = ""
        Dim Count As String = ""
        Dim ShowData As String = ""
        Dim dsx As DataSet
        ' One row per KPI_ITEM among rows with STATUS '1', with m_COUNT giving how many such rows
        ' share that item.
        dsx = ClsBusiness.Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_ITEm_DESC, COUNT(*) AS m_COUNT", _
                                                   "l_kpi_pro", _
                                                   " WHERE STATUS =  '1' GROUP BY KPI_ITEM")
        If dsx.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsx.Tables(0).Rows.Count - 1
                Str = dsx.Tables(0).Rows(i).Item("KPI_ITEM").ToString
                ' Despite its name, Count holds the item description, not the number.
                Count = dsx.Tables(0).Rows(i).Item("KPI_ITEm_DESC").ToString
                ' The count is formatted with thousands separators, e.g. 1234 becomes " [1,234]",
                ' and appended to the description for the node label.
                ShowData = " [" & CInt(dsx.Tables(0).Rows(i).Item("M_COUNT")).ToString("#,##0") & "]"

                Call FillTree(Str, Count & ShowData, Nothing)
            Next
        End If
        ' Repaints the tree once after all nodes have been added.
        Me.TreeView1.Refresh()
    End Sub
End Class
