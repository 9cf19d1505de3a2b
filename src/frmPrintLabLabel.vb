' Lists queued lab follow-up records in a ListView and prints tube labels for the checked ones
' from an RDLC report. The records are n_labfu_q rows with FILE_ID '1' and STATUS_AF not '8',
' joined to m_person. Loading starts a timer whose tick fills the list through Showdata and
' DisplayData. Printing first rebuilds dsRpt from the ListView's displayed text, not from the
' database. It then either shows the report in frmReportView, or renders EMF pages into m_streams
' and sends them to a printer one page at a time. Removing entries sets FILE_ID to '0' and reloads
' the list.
Imports System.Data
Imports System.Globalization
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Imports Microsoft.Reporting.WinForms.ReportParameter
Imports Microsoft.Reporting.WinForms

Imports ClsBusinessEntity.Lc_BusinessEntity
Imports ClsBusiness.Lc_Business

Imports MySql.Data.MySqlClient

Public Class frmPrintLabLabel

    ''' <summary>
    ''' Scratch value holding the ROWID of the item being visited in cmdDel_Click.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and Value are set late-bound; the
    ''' same instance is reused on every preview click.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Holds the label table that PrintLabLabel rebuilds and cmdLableLab_Click binds to the report
    ''' as "DataSet10F".
    ''' </summary>
    Dim dsRpt As New DataSet

    'call varible for print
    Private m_streams As IList(Of IO.Stream)  'call varible for print
    ''' <summary>
    ''' Index into m_streams of the next page PrintPage draws; Print resets it to 0 before each job.
    ''' </summary>
    Private m_currentPageIndex As Integer    'call varible for print

    ''' <summary>
    ''' The column order fixes the SubItems indexes PrintLabLabel reads: 1 name, 2 age, 3 HN, 4
    ''' service date, 5 collector, 7 CID. Column 0 shows ROWID, which cmdDel_Click sends back to the
    ''' database, and CID has zero width so it is kept but hidden.
    ''' </summary>
    Private Sub frmPrintLabLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Add the columns
        With Me.ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ - นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้เก็บตัวอย่าง", 150, HorizontalAlignment.Left)
            .Columns.Add("การตรวจ", 400, HorizontalAlignment.Left)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
        End With

        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' Loading is deferred to Timer1's tick, after Load has returned.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is disabled after this tick, so Showdata runs once; the new Interval only
        ' matters if the timer is enabled again.
        Timer1.Interval = 100
        Showdata()
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Rows come back ordered by PID, and the count is formatted with a thousands separator, e.g.
    ''' 1234 shows as "1,234". An empty result clears the list here because DisplayData is not
    ''' called.
    ''' </summary>
    Private Sub Showdata()

        Dim ds As DataSet = SELECT_TABLE("B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,LAB_CODE,B.CODE_ID", " m_person A JOIN n_labfu_q B ON(A.PID = B.PID) ", " WHERE B.FILE_ID = '1' AND B.STATUS_AF <> '8' ORDER BY A.PID")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label96.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Me.ListView1.Items.Clear()
            Label96.Text = "จำนวน 0 รายการ "
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim strLine() As String = Nothing
        Dim row As DataRow
        Dim item As ListViewItem
        Dim dtNow As Date

        Dim vPreName As String = ""
        Dim vName As String = ""
        Dim vCID As String = ""
        Dim vBirth As String = ""
        Dim yy As Integer = 0
        Dim mm As Integer = 0
        Dim dd As Integer = 0
        Dim vAge As String = ""

        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' ROWID becomes the item text. Each later SubItems.Add must run exactly once per
                ' row in column order, or every following column shifts and the labels print the
                ' wrong values.
                item = Me.ListView1.Items.Add(row.Item("ROWID"))

                If Not (IsDBNull(row.Item("PRENAME"))) Then
                    vPreName = SELECT_NAME_PRENAME(row.Item("PRENAME"))
                End If

                ' A failure decoding the name only marks this cell with an error text instead of
                ' aborting the whole list.
                Try
                    vName = vPreName & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME"))

                    item.SubItems.Add(vName)
                Catch ex As Exception
                    vName = ""
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(row.Item("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' BIRTH is read as yyyyMMdd and 543 is added to the year, e.g. "19800115"
                    ' becomes "25230115", before it is parsed back with the current culture.
                    vBirth = (CDbl(row.Item("BIRTH").ToString.Substring(0, 4)) + 543) & row.Item("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(CDate(DateTime.ParseExact(vBirth, "yyyyMMdd", CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")) = True Then

                        dtNow = DateTime.ParseExact(vBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        If dtNow < Date.Now Then
                            ' The elapsed span is turned into a DateTime counted from year 1, so
                            ' Year - 1 gives whole years. For example, a span of 40.5 years lands
                            ' in year 41, giving age 40. mm and dd are computed but only yy is
                            ' shown.
                            Dim dtAge As TimeSpan = Date.Now - dtNow
                            Dim dtDate As New DateTime(dtAge.Ticks)
                            yy = dtDate.Year - 1
                            mm = dtDate.Month - 1
                            dd = dtDate.Day - 1
                            vAge = yy
                        Else
                            ' A birth date that is not before now shows an invalid-birth-date
                            ' message instead of an age.
                            vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        item.SubItems.Add(vAge)
                    Else
                        item.SubItems.Add("")
                    End If
                End If

                If Not (IsDBNull(row.Item("HN"))) Then
                    item.SubItems.Add(row.Item("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not (IsDBNull(row.Item("DATE_SERV"))) Then
                    If row.Item("DATE_SERV") <> "" Then
                        ' DATE_SERV gets the same +543 year conversion and is shown as "d MMM
                        ' yyyy".
                        item.SubItems.Add(CDate(DateTime.ParseExact((CDbl(row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                End If

                If Not (IsDBNull(row.Item("CODE_ID"))) Then
                    ' Provider and lab codes are shown as names via lookups; a null lab code shows
                    ' a not-recorded text.
                    item.SubItems.Add(SELECT_NAME_PROVIDER(CStr(row.Item("CODE_ID"))))
                Else
                    item.SubItems.Add("")
                End If

                If Not (IsDBNull(row.Item("LAB_CODE"))) Then
                    item.SubItems.Add(SELECT_NAME_LAB(CStr(row.Item("LAB_CODE"))))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                ' The decoded CID fills hidden column 7, which labels use when CheckBox1 is
                ' checked.
                item.SubItems.Add(Decode(row.Item("CID")))

                ' Shades every even-indexed row.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

            Next

            Me.ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every item and enables the label button only while check-all is on.
    ''' </summary>
    Private Sub checkLabAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkLabAll.Click

        If checkLabAll.Checked = True Then

            For i As Integer = 0 To Me.ListView1.Items.Count - 1
                Me.ListView1.Items.Item(i).Checked = True
            Next
            cmdLableLab.Enabled = True
        Else
            For i As Integer = 0 To Me.ListView1.Items.Count - 1
                Me.ListView1.Items.Item(i).Checked = False
            Next
            cmdLableLab.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' PrintLabLabel must run first so dsRpt holds the current checked rows. Both branches use the
    ''' same RDLC file and the data source name "DataSet10F". When PrintView1 is "1" the report is
    ''' previewed; otherwise it is rendered and printed directly.
    ''' </summary>
    Private Sub cmdLableLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLableLab.Click

        Dim frm As New frmReportView

        Call PrintLabLabel()

        If PrintView1 = "1" Then

            Dim reportParameter As New ReportParameter("RateId")
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"

            frm.ReportViewer1.LocalReport.DataSources.Clear()
            frm.ReportViewer1.LocalReport.EnableExternalImages = True

            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)

            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When ClsLicense.strForTest is "1", the report is bound but the dialog is never
            ' shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            End If

            frm.ShowDialog()

        Else

            Dim otherReportInstance As LocalReport = New LocalReport()
            otherReportInstance.EnableExternalImages = True

            otherReportInstance.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
            otherReportInstance.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))

            Export(otherReportInstance)
            Print()

        End If

    End Sub

    Private Sub Export(ByVal report As LocalReport)

        ' Page size and margins come from Width1, Height1 and the Margin values in centimetres,
        ' concatenated as-is into the EMF device info.
        Dim deviceInfo As String =
            "<DeviceInfo>" +
                "<OutputFormat>EMF</OutputFormat>" +
                "<PageWidth>" & Width1 & "cm</PageWidth>" +
                "<PageHeight>" & Height1 & "cm</PageHeight>" +
                "<MarginTop>" & MarginTop1 & "cm</MarginTop>" +
                "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" +
                "<MarginRight>" & MarginRight1 & "cm</MarginRight>" +
                "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" +
            "</DeviceInfo>"
        Dim warnings As Warning()
        ' A fresh list per export keeps pages from an earlier render out of this print job.
        m_streams = New List(Of IO.Stream)
        ' Render calls CreateStream once for each page it produces.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        Dim stream As IO.Stream
        ' Each stream is rewound so the Metafile in PrintPage reads its page from the start.
        For Each stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Render callback that ignores the name, extension, encoding, MIME type and seek hints, and
    ''' returns a new MemoryStream that it appends to m_streams in page order.
    ''' </summary>
    Private Function CreateStream(ByVal name As String,
    ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding,
    ByVal mimeType As String, ByVal willSeek As Boolean) As IO.Stream
        Dim stream As IO.Stream = New IO.MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    ''' <summary>
    ''' Draws the page at m_currentPageIndex. The rectangle is shifted back by the printer's hard
    ''' margins so the image is placed from the physical paper edge rather than the printable area.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object,
    ByVal ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))

        ' Adjust rectangular area with printer margins.
        Dim adjustedRect As New Rectangle(
            ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX),
            ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY),
            ev.PageBounds.Width,
            ev.PageBounds.Height)

        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)

        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With three pages, the index is 3 after the third page, so HasMorePages becomes False and
        ' the job ends.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    ''' <summary>
    ''' Throws if Export produced no pages. Printer validity is checked before PrinterName is set to
    ''' Print1, so it is the default printer's settings that are tested. A new PrintDocument and
    ''' handler are created on each call.
    ''' </summary>
    Private Sub Print()

        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Builds a table of ten string columns, but only FIELD1 is filled, and the fifth column is
    ''' named "FEILD5" as written. Each checked item becomes one row whose FIELD1 is a multi-line
    ''' label.
    ''' </summary>
    Private Sub PrintLabLabel()

        Dim dt As DataTable
        Dim strLine() As String = Nothing

        Dim clmxA, clmxB, clmxC, clmxD, clmxE, clmxF, clmxG, clmxH, clmxI, clmxJ As DataColumn

        Dim row As DataRow

        dt = New DataTable()
        dt.Clear()

        clmxA = New DataColumn("FIELD1", Type.GetType("System.String"))
        clmxB = New DataColumn("FIELD2", Type.GetType("System.String"))
        clmxC = New DataColumn("FIELD3", Type.GetType("System.String"))
        clmxD = New DataColumn("FIELD4", Type.GetType("System.String"))
        clmxE = New DataColumn("FEILD5", Type.GetType("System.String"))
        clmxF = New DataColumn("FIELD6", Type.GetType("System.String"))
        clmxG = New DataColumn("FIELD7", Type.GetType("System.String"))
        clmxH = New DataColumn("FIELD8", Type.GetType("System.String"))
        clmxI = New DataColumn("FIELD9", Type.GetType("System.String"))
        clmxJ = New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(clmxA)
        dt.Columns.Add(clmxB)
        dt.Columns.Add(clmxC)
        dt.Columns.Add(clmxD)
        dt.Columns.Add(clmxE)
        dt.Columns.Add(clmxF)
        dt.Columns.Add(clmxG)
        dt.Columns.Add(clmxH)
        dt.Columns.Add(clmxI)
        dt.Columns.Add(clmxJ)

        Dim vPreName As String = ""
        Dim vName As String = ""

        Try
            For i As Integer = 0 To ListView1.Items.Count - 1

                ' When the list has items, this drops the previous print's table, so the dt added
                ' after the loop becomes Tables(0).
                dsRpt.Tables.Clear()

                If ListView1.Items.Item(i).Checked = True Then
                    row = dt.NewRow()

                    ' chkNoName prints a dotted blank instead of the patient name, and CheckBox1
                    ' prints the CID (column 7) instead of the HN (column 3). Lines are joined
                    ' with vbCrLf in this order: vHname; name and age; ID, date and a blank time;
                    ' then the collector.
                    If chkNoName.Checked = True Then

                        If CheckBox1.Checked = True Then
                            row.Item("FIELD1") = vHname & vbCrLf & "ชื่อ-นามสกุล....................   " & "อายุ " & ListView1.Items.Item(i).SubItems(2).Text & " ปี" & vbCrLf & "CID " & ListView1.Items.Item(i).SubItems(7).Text & " วันที่ " & ListView1.Items.Item(i).SubItems(4).Text & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ListView1.Items.Item(i).SubItems(5).Text
                        Else
                            row.Item("FIELD1") = vHname & vbCrLf & "ชื่อ-นามสกุล....................   " & "อายุ " & ListView1.Items.Item(i).SubItems(2).Text & " ปี" & vbCrLf & "HN " & ListView1.Items.Item(i).SubItems(3).Text & " วันที่ " & ListView1.Items.Item(i).SubItems(4).Text & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ListView1.Items.Item(i).SubItems(5).Text
                        End If
                    Else
                        If CheckBox1.Checked = True Then
                            row.Item("FIELD1") = vHname & vbCrLf & ListView1.Items.Item(i).SubItems(1).Text & " อายุ " & ListView1.Items.Item(i).SubItems(2).Text & " ปี" & vbCrLf & "CID " & ListView1.Items.Item(i).SubItems(7).Text & " วันที่ " & ListView1.Items.Item(i).SubItems(4).Text & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ListView1.Items.Item(i).SubItems(5).Text
                        Else
                            row.Item("FIELD1") = vHname & vbCrLf & ListView1.Items.Item(i).SubItems(1).Text & " อายุ " & ListView1.Items.Item(i).SubItems(2).Text & " ปี" & vbCrLf & "HN " & ListView1.Items.Item(i).SubItems(3).Text & " วันที่ " & ListView1.Items.Item(i).SubItems(4).Text & " เวลา............" & vbCrLf & "เก็บตัวอย่างโดย " & ListView1.Items.Item(i).SubItems(5).Text
                        End If
                    End If

                    dt.Rows.Add(row)
                End If
            Next

            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each checked row is taken out of the queue by setting its FILE_ID to '0', matched on its
    ''' escaped ROWID. The list is then reloaded, so those rows no longer appear.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        For i As Integer = 0 To Me.ListView1.Items.Count - 1
            tmpROWID = ListView1.Items(i).SubItems.Item(0).Text
            If ListView1.Items.Item(i).Checked = True Then
                Updatem_table("n_labfu_q", "FILE_ID = '0'", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
            End If
        Next

        Call Showdata()

    End Sub

    Private Sub cmdDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteAll.Click

        If MessageBox.Show("คุณต้องการรายการพิมพ์ทั้งหมดใช่หรือไม่!!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
            ' One update moves every queued row (FILE_ID '1') to '0', whether or not it is
            ' checked.
            Call Updatem_table("n_labfu_q", "FILE_ID = '0'", "FILE_ID = '1'")
        Else
            Exit Sub
        End If

        Call Showdata()

    End Sub

End Class
