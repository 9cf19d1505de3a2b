' Shows a KPI tree beside a chart page for a date window. On load it fills TreeView1 from active
' l_kpi rows, one root per KPI_ITEM with children per sub-item, sets the start picker to the most
' recent 1 October, and enables Timer1. Its single tick picks the gauge chart file, calls my_01,
' then DataDisplay writes an HTML page that loads FusionCharts with GIS/Data.xml into WebBrowser1.
' DataDisplay reads the chart type and report title from form fields, so whatever sets them must
' run before it.
Imports System.Drawing.Imaging
Imports System.Xml
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    Dim ID As String = ""
    ''' <summary>
    ''' Chart file name placed after GIS/Charts/ in the page; it is set on each tick, and its
    ''' trailing spaces go into that URL as they stand.
    ''' </summary>
    Dim tmpGraphtype As String = ""
    ''' <summary>
    ''' Title printed under the hospital name in the page heading.
    ''' </summary>
    Dim tmpReportName As String = ""
    Dim tmpType As Boolean = False
    ''' <summary>
    ''' Captions set by DataAnalysis alongside the report name.
    ''' </summary>
    Dim tmpCaption1 As String = ""
    Dim tmpCaption2 As String = ""
    Dim tmpNeg As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose even if disposing the component container
        ' throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKpi))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(12, 42)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(342, 593)
        Me.TreeView1.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Folder Close.png")
        Me.ImageList1.Images.SetKeyName(1, "Folder Open (1).png")
        Me.ImageList1.Images.SetKeyName(2, "Home.png")
        Me.ImageList1.Images.SetKeyName(3, "family_128.png")
        Me.ImageList1.Images.SetKeyName(4, "04_maps1.png")
        Me.ImageList1.Images.SetKeyName(5, "orange-folder-image.png")
        Me.ImageList1.Images.SetKeyName(6, "user_man_male.png")
        Me.ImageList1.Images.SetKeyName(7, "woman_256.png")
        Me.ImageList1.Images.SetKeyName(8, "SearchHome1.png")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "รายการ"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Location = New System.Drawing.Point(360, 42)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 593)
        Me.Panel1.TabIndex = 6
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(-1, -1)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(597, 593)
        Me.WebBrowser1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Location = New System.Drawing.Point(507, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 36)
        Me.Panel2.TabIndex = 905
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
        'frmKpi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 647)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TreeView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKpi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบข้อมูล การติดตามและประเมินผลตามตัวชี้วัด (KPI)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Used as a one-shot deferral: enabled at the end of Load and disabled at the end of its first
    ''' tick.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Private Sub frmKpi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call FillTreeFirst()
        ' Takes the first four characters of the server date as a year, subtracts 543, and appends
        ' characters 4–7, so a date such as 25670315 becomes 20240315.
        Dim tmpYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        ' Characters 4–5 are the month. Months 1–9 set the start to 1 October of the previous
        ' year, and months 10–12 to 1 October of the current year. Adding 542 or 543 restores the
        ' server's own year numbering: 2024+542 gives 25661001.
        If CDbl(tmpYear.Substring(4, 2)) < 10 Then
            DateTimePicker1.Value = DateTime.ParseExact(((CDbl(tmpYear.ToString.Substring(0, 4)) + 542) & "1001").ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Else
            DateTimePicker1.Value = DateTime.ParseExact(((CDbl(tmpYear.ToString.Substring(0, 4)) + 543) & "1001").ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        End If
        ' The data work is deferred to the timer so the form can show before the slow queries and
        ' page build start.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ' The wait cursor covers my_01 and DataDisplay, and the tick resets it afterwards.
        Cursor.Current = Cursors.WaitCursor

        tmpGraphtype = "AngularGauge.swf  "

        Call my_01()

        Call DataDisplay()
        Cursor.Current = Cursors.Default
        ' Disabling at the end makes this body run once per Load.
        Timer1.Enabled = False

    End Sub
    ''' <summary>
    ''' Rebuilds r_check43 from scratch and derives the two chart datasets from it.
    ''' </summary>
    Private Sub DataAnalysis()
        Dim ds1, ds2, ds3 As DataSet
        Dim vTablename As String
        Dim tmpDate1 As String = ClsBusiness.Lc_Business.MySQL_Sysdate()

        Dim tmp_total As Integer = 0
        Dim tmp_ok As Integer = 0, tmp_amount As Integer = 0, tmp_amount2 As Integer = 0
        Dim tmp_all As Double = 0, tmp_sum As Double
        vTablename = ""

        tmpReportName = "แสดงสถานะของข้อมูลในระบบ"
        tmpCaption1 = "ร้อยละผลการตรวจสอบข้อมูล"
        tmpCaption2 = "จำนวนข้อมูลประเภทต่างๆ"

        ' Emptied first so the rows inserted below, and the read at the end, reflect only this
        ' run.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_check43")
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")
        ' Each distinct M_TABLE in l_configcheck maps to a table named m_ plus that value. Rows
        ' with STATUS_AF '8' are left out, and N_COUNT counts the rows whose STATUS_AF is '0'.
        For Ind As Integer = 0 To ds1.Tables(0).Rows.Count - 1
            vTablename = "m_" & ds1.Tables(0).Rows(Ind).Item("M_TABLE")
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,IFNULL(SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0  END),0) AS N_COUNT", vTablename, " WHERE STATUS_AF <> '8'  ")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmp_total = tmp_total + CInt(ds2.Tables(0).Rows(0).Item("C_COUNT"))
                tmp_ok = tmp_ok + CInt(ds2.Tables(0).Rows(0).Item("N_COUNT"))
                tmp_amount = ds2.Tables(0).Rows(0).Item("C_COUNT")
                tmp_amount2 = ds2.Tables(0).Rows(0).Item("N_COUNT")
                ' One r_check43 row per table, holding its total, its '0' count and the server
                ' date as D_UPDATE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_check43 (HOSPCODE,FILES43,AMOUNT,ERROR,D_UPDATE)", "'" & ModVariable.vHcode & "','" & ds1.Tables(0).Rows(Ind).Item("M_TABLE") & "','" & tmp_amount & "','" & tmp_amount2 & "','" & tmpDate1 & "'")


            End If
        Next

        ' With no rows in any table, the percentage is skipped, which avoids dividing by zero.
        If tmp_total > 0 Then


            tmp_all = 100
            ' Worked example: 50 '0' rows out of 200 gives 25, so the gauge value is 100 − 25 =
            ' 75. The string format rounds to two decimals before the subtraction.
            tmp_sum = ((tmp_ok * 100)) / tmp_total
            tmp_all = tmp_all - (tmp_sum.ToString("0.00"))

            Call XML_WRITE_GAUGE(CStr(tmp_all), 50, 75)

        Else

            Call XML_WRITE_NULL()
        End If

        ' Reads back the rows just inserted, ordered by table name, for the multi-series chart.
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("FILES43 AS LABEL,AMOUNT AS VALUE1,ERROR AS VALUE2", "r_check43 ", "  ORDER BY FILES43 ")
        If ds3.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_MULTI_DATA3(ds3, "ผ่าน", "ไม่ผ่าน", "")

        Else
            Call XML_WRITE_NULL()

        End If
    End Sub
    ''' <summary>
    ''' Builds the page as KPI.txt, copies it to KPI.html and navigates the browser there. The chart
    ''' data is fetched from GIS/Data.xml, which this method does not write.
    ''' </summary>
    Private Sub DataDisplay()

        If File.Exists(Application.StartupPath & "\GIS\KPI.txt") Then
            File.Delete(Application.StartupPath & "\GIS\KPI.txt")
        End If

        ' File.Copy without overwrite throws if KPI.html already exists, so the old copy must be
        ' removed first.
        If File.Exists(Application.StartupPath & "\GIS\KPI.html") Then
            File.Delete(Application.StartupPath & "\GIS\KPI.html")
        End If
        Using writer As New StreamWriter(Application.StartupPath & "\GIS\KPI.txt", False)

            writer.WriteLine("<html>")
            writer.WriteLine("<head>")
            writer.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            writer.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            writer.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            ' Backslashes become forward slashes so the local path can be used as a script URL.
            writer.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/FusionCharts.js'></script>")

            writer.WriteLine(" </head> ")
            writer.WriteLine(" <body> ")

            writer.WriteLine("<table width='100%' border='0'><tr> ")
            writer.WriteLine("<td align='center'>" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode) & "<br>" & tmpReportName & "</td></tr>")

            writer.WriteLine("</table>")

            writer.WriteLine("<table width='100%' height='100%' border='0'> ")

            writer.WriteLine("<tr><td align='center'><div id='chartContainer' style='height:100%;'></div></td>")

            writer.WriteLine("</tr></table>")

            writer.WriteLine("<script type='text/javascript'> ")

            ' The chart is sized at 90% of the container, which fills the table cell.
            writer.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")

            writer.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")

            writer.WriteLine("myChart.render('chartContainer');") 'When it comes to displaying.

            writer.WriteLine("</script>")
            writer.WriteLine("</script>")

            writer.WriteLine("</body>")

            writer.WriteLine("</html>")


        End Using
        ' The page is written to .txt and then copied, so the browser only ever opens a finished
        ' file.
        File.Copy(Application.StartupPath & "\GIS\KPI.txt", Application.StartupPath & "\GIS\KPI.html")
        Try

            Dim strBuilder As New Text.StringBuilder()
            strBuilder.Append(Application.StartupPath & "\GIS\KPI.html")
            WebBrowser1.Navigate(strBuilder.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one root node per active KPI_ITEM. Its label is the description plus the row count with
    ''' thousands separators, for example 1234 gives " [1,234]".
    ''' </summary>
    Private Sub FillTreeFirst()

        Dim tKey As String = ""
        Dim tText As String = ""
        Dim tTextJ As String = ""
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_ITEm_DESC, COUNT(*) AS m_COUNT", "l_kpi", " WHERE STATUS =  '1' GROUP BY KPI_ITEM")
        If ds.Tables(0).Rows.Count > 0 Then
            For Ind As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tKey = ds.Tables(0).Rows(Ind).Item("KPI_ITEM").ToString
                tText = ds.Tables(0).Rows(Ind).Item("KPI_ITEm_DESC").ToString
                tTextJ = " [" & CInt(ds.Tables(0).Rows(Ind).Item("M_COUNT")).ToString("#,##0") & "]"
                ' Passing Nothing makes FillTree add the node at the tree's top level.
                FillTree(tKey, tText & tTextJ, Nothing)
            Next
        End If

        TreeView1.Refresh()


    End Sub

    ''' <summary>
    ''' Adds the node under N, or at the root when N is Nothing, using image 0 normally and image 1
    ''' when selected. It then passes each active sub-item of Key to FillTree2 with this node as
    ''' parent.
    ''' </summary>
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
        'add nodes to the treeview incrementally
        Dim ds As DataSet
        Dim tn = If(N Is Nothing, TreeView1.Nodes.Add(Key, text, 0, 1), N.Nodes.Add(Key, text, 0, 1))
        Dim tKey1 As String = ""
        Dim tText1 As String = ""
        Dim tTextJ As String = ""
        ' A Nothing key becomes an empty string. Backslashes and single quotes are doubled so the
        ' key stays inside the quoted SQL literal.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEm_DESC, COUNT(*) AS m_COUNT", " l_kpi", "WHERE KPI_ITEM = '" & If(Key, "").Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1'  GROUP BY KPI_ITEM,KPI_SUB_ITEM ORDER BY KPI_ITEM,KPI_SUB_ITEM")
        If ds.Tables(0).Rows.Count > 0 Then
            For Ind As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tKey1 = ds.Tables(0).Rows(Ind).Item("KPI_SUB_ITEM").ToString
                tText1 = ds.Tables(0).Rows(Ind).Item("KPI_SUB_ITEm_DESC").ToString
                tTextJ = " [" & CInt(ds.Tables(0).Rows(Ind).Item("M_COUNT")).ToString("#,##0") & "]"

                ' The parent key is passed along with the sub-item key, because sub-item keys are
                ' grouped per KPI_ITEM.
                FillTree2(Key, tKey1, tText1 & tTextJ, tn)
            Next
        End If
        TreeView1.Refresh()

    End Sub
End Class
