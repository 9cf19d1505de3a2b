' Handles photo storage, the card-removed status, the nutrition label shown beside weight and
' height, and printing of the service slip. Printing starts in cmdPrintMoney_Click, which fills a
' one-row table in dsRpt2 and either previews it in frmReportView or hands a LocalReport to
' Export2. Export2 renders EMF pages into m_streams through the CreateStream callback. Print_2
' then sends them to the printer named in Print2, and PrintPage draws one stream per page while
' advancing m_currentPageIndex. Export2 must run before Print_2, because the printing steps share
' m_streams and the page index.
Imports Microsoft.Reporting.WinForms

Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>Stores the photo in PictureBox1 under the CID in m_image_person, where ShowImage reads it.</summary>
    Private Sub SavePicture()
        Dim b As Byte()
        Using ms As New System.IO.MemoryStream
            ' PictureBox1 must hold an image, and its bytes are encoded as JPEG in memory before
            ' any database call.
            PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            b = ms.ToArray
        End Using
        ' Deleting first and then inserting leaves one stored photo per CID, so saving again
        ' replaces the old one.
        DialogExec("DELETE FROM m_image_person WHERE CID = @p0", txtCID.Text)
        DialogExec("INSERT INTO m_image_person (IMG,CID) VALUES(@p0,@p1)", b, txtCID.Text)
    End Sub

    ''' <summary>Records that the card left the reader; the next insertion reads again (CardInsert).</summary>
    Private Sub CardRemove()
        ' Only the status text changes; nothing else is reset here.
        Status = "Card removed."
    End Sub

    ''' <summary>
    ''' Shows the BMI in Label94 for ages over 5, or the weight-for-height grade of l_bwh_chart
    ''' for younger children. The same routine as in frmServiceDoctor.
    ''' </summary>
    Private Sub BMI()
        Dim BMI As Double = 0
        Dim HEIGHT2 As Integer = 0
        Dim NLEVEL As String = ""
        ' tmpAge is read with CDbl. An age over 5 takes the BMI branch, and an age of 5 or less
        ' takes the weight-for-height chart.
        If CDbl(tmpAge) > 5 Then
            ' Weight and height must be numeric text here, because CInt throws on other text;
            ' either one being 0 or less clears the label.
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                HEIGHT2 = CInt(txtHEIGHT.Text) / 100
                ' Height is in centimetres and is converted to metres, so 60 kg at 170 cm gives 60
                ' / (1.7 × 1.7) ≈ 20.76.
                BMI = CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))
                ' Passing through ToString("0.0") rounds the stored value to one decimal, so 20.76
                ' becomes 20.8 and the check below compares the rounded figure: 24.94 becomes 24.9
                ' and stays blue.
                BMI = BMI.ToString("0.0")
                Label94.Text = "(BMI = " & BMI.ToString("0.0") & ")"
                If BMI > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If

            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            Dim WEIGHT As Double = 0
            ' The weight is read in the current culture; text that is not a number clears the
            ' label and stops.
            If Not Double.TryParse(txtWEIGHT.Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, WEIGHT) Then
                Label94.Text = ""
                Exit Sub
            End If
            ' "R" with the invariant culture writes the weight with a dot as the decimal point
            ' whatever the user's culture, so 12.5 reaches the SQL as 12.5.
            Dim strWEIGHT As String = WEIGHT.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            ' The height text is compared as a quoted string with backslashes and quotes escaped.
            ' The weight must lie above WEIGHT_MIN and at or below WEIGHT_MAX, so for a band of 10
            ' to 12 a weight of 12 matches and a weight of 10 does not.
            Dim ds7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                             ("NLEVEL", "l_bwh_chart", " WHERE SEX = '" & tmpSex & "' AND HEIGHT = '" & txtHEIGHT.Text.Replace("\", "\\").Replace("'", "''") & "' AND (WEIGHT_MIN < " & strWEIGHT & " AND WEIGHT_MAX >= " & strWEIGHT & ") ")
            If ds7.Tables(0).Rows.Count > 0 Then
                ' Only the first matching row is used.
                NLEVEL = ds7.Tables(0).Rows(0)("NLEVEL")
                ' Only level 3 is shown in blue; levels 1, 2, 4, 5 and 6 are crimson, and any
                ' other code gets the same text as level 6.
                Select Case NLEVEL
                    Case "1"
                        Label94.Text = "ผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "2"
                        Label94.Text = "ค่อนข้างผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "3"
                        Label94.Text = "สมส่วน"
                        Label94.ForeColor = Color.Blue
                    Case "4"
                        Label94.Text = "ท้วม"
                        Label94.ForeColor = Color.Crimson
                    Case "5"
                        Label94.Text = "ค่อนข้างอ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case "6"
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case Else
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                End Select
            Else
                ' When no chart row matches this sex, height and weight, the label is cleared.
                Label94.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prints the slip of the person on screen (rptServicePrint2, data source DataSet20F) as frmPersonIllness
    ''' does: a preview when PrintView2 is "1", else straight to the printer Print2.
    ''' </summary>
    Private Sub cmdPrintMoney_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintMoney.Click
        ' Without a PID there is no person on screen, so nothing is built.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The report reads fifteen string columns, FIELD1 to FIELD15. Only FIELD1, 3, 4, 5, 6 and
        ' 13 are filled, and the rest stay null.
        Dim Tb1 As New DataTable()
        For i As Integer = 1 To 15
            Tb1.Columns.Add("FIELD" & i, GetType(String))
        Next
        Try
            ' Clearing dsRpt2 first makes the new table Tables(0), which both print paths bind.
            dsRpt2.Tables.Clear()
            Dim b As DataRow = Tb1.NewRow
            b("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' CDate throws when the service date box does not hold a date. The Catch below then
            ' shows the message under Error002 and stops before any printing.
            b("FIELD3") = "เลขที่ทั่วไป (HN): " + txtPID.Text + "                      วันที่รับบริการ: " + CDate(txtDATE_SERV.Text).ToString("d MMM yyyy")
            b("FIELD4") = "ชื่อ - สกุล: " + txtName.Text + " " + txtLName.Text + "            อายุ: " + txtAGE.Text + "          เลขที่บัตรประชาชน: " + txtCID.Text
            b("FIELD5") = "ที่อยู่: " + ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)
            b("FIELD6") = "อาการสำคัญ: " + txtCHIEFCOMP.Text + vbNewLine + "น้ำหนัก: " + txtWEIGHT.Text + " Kg" + "   ส่วนสูง: " + txtHEIGHT.Text + " cm" + "   อุณหภูมิ: " + txtBTEMP.Text + " C" + "   ชีพจร: " + txtPR.Text + " ครั้ง/นาที" + "   หายใจ: " + txtRR.Text + " ครั้ง/นาที" + "   ความดัน 1: " + txtSBP.Text + "/" + txtDBP.Text + " mmHg" + " ความดัน 2: " + txtSBP2.Text + "/" + txtDBP2.Text + " mmHg"
            b("FIELD13") = "สิทธิการรักษา: " + lblINTYPE_NEW.Text + " : " + lblINTYPE_OLD.Text + "       เลขที่บัตร: " + lblINSID.Text + vbNewLine + "หน่วยบริการประจำ: " + lblMAIN.Text + "      หน่วยบริการปฐมภูมิ: " + lblSUB.Text + vbNewLine + vbNewLine + "ลายมือชื่อผู้รับบริการ......................................         " + "ผู้ให้บริการ " + ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) + " (" + ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) + ")"
            Tb1.Rows.Add(b)
            dsRpt2.Tables.Add(Tb1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' A PrintView2 of "1" binds the table to the viewer form; any other value renders and
            ' prints without a preview.
            If PrintView2 = "1" Then
                Dim ReportTask As New frmReportView
                ReportTask.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptServicePrint2.rdlc"
                ReportTask.ReportViewer1.LocalReport.DataSources.Clear()
                CurrentReportDataSource.Name = "DataSet20F"
                CurrentReportDataSource.Value = dsRpt2.Tables(0)
                ReportTask.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
                ' When strForTest is "1" the viewer is prepared but never shown.
                If ClsLicense.strForTest = "1" Then Exit Sub
                ReportTask.ShowDialog()
            Else
                Dim localReport As New LocalReport()
                localReport.ReportPath = Application.StartupPath + "\Reports\rptServicePrint2.rdlc"
                localReport.DataSources.Add(New ReportDataSource("DataSet20F", dsRpt2.Tables(0)))
                ' Export2 has to fill m_streams before Print_2 reads them.
                Export2(localReport)
                Print_2()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Export2(ByVal report As LocalReport)
        ' Page size and margins come from Width2, Height2 and the four margin settings, all in
        ' centimetres, and EMF output yields one metafile per page.
        Dim deviceInfo As String = "<DeviceInfo><OutputFormat>EMF</OutputFormat><PageWidth>" + Width2 + "cm</PageWidth><PageHeight>" + Height2 + "cm</PageHeight>" &
            "<MarginTop>" + MarginTop2 + "cm</MarginTop><MarginLeft>" + MarginLeft2 + "cm</MarginLeft><MarginRight>" + MarginRight2 + "cm</MarginRight><MarginBottom>" + MarginBottom2 + "cm</MarginBottom></DeviceInfo>"
        Dim warnings() As Warning = Nothing
        ' A new list on each call drops the pages of an earlier print.
        m_streams = New List(Of IO.Stream)()
        ' Render calls CreateStream once per page, so m_streams ends with one stream per rendered
        ' page.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        For Each stream As IO.Stream In m_streams
            ' Each stream is rewound so that the Metafile in PrintPage reads it from the start.
            stream.Position = 0
        Next
    End Sub

    Private Sub Print_2()
        ' An empty m_streams means nothing has been rendered, and printing stops with an
        ' exception.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then Throw New Exception("Error: no stream to print.")
        Dim printDoc As New Drawing.Printing.PrintDocument()
        ' The check runs on the default printer settings, before the printer name is switched to
        ' Print2.
        If Not printDoc.PrinterSettings.IsValid Then Throw New Exception("Error: cannot find the default printer.")
        ' The handler is added to a new PrintDocument on each call, so one print job raises
        ' PrintPage once per page.
        AddHandler printDoc.PrintPage, AddressOf PrintPage
        ' The index is reset so that the first PrintPage call draws the first stream.
        m_currentPageIndex = 0
        printDoc.PrinterSettings.PrinterName = Print2
        printDoc.Print()
    End Sub

    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As IO.Stream
        ' The name, extension, encoding, MIME type and seek flag are not used; each page simply
        ' gets a new MemoryStream that is kept in m_streams.
        Dim stream As IO.Stream = New IO.MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub PrintPage(ByVal sender As Object, ByVal ev As Drawing.Printing.PrintPageEventArgs)
        Dim pageImage As New Drawing.Imaging.Metafile(m_streams(m_currentPageIndex))
        ' The rectangle is moved back by the printer's hard margins so the page image lines up
        ' with the physical sheet: with a HardMarginX of 4, the image starts 4 units left of
        ' PageBounds.Left.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)
        ' The white fill clears the area before the metafile is drawn over it.
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        m_currentPageIndex += 1
        ' With two streams, the first call leaves the index at 1 and asks for more pages, and the
        ' second leaves it at 2 and ends the job.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

End Class
