' Turns RDLC drug-label reports into printed pages and handles several doctor-screen events:
' rebuilding the drug list columns, loading a visit's saved remarks and opening a PID check
' dialog. Direct printing runs in two steps. Export or Export2 renders the report to EMF pages,
' each held in a MemoryStream in m_streams, and Print or Print2 then feeds those pages one at a
' time to PrintPage through m_currentPageIndex. An export must run before its print, because the
' print step only reads the pages the latest export left in m_streams. The "1" members use the
' Width1/Margin*1 sizes and printer Print1, while the "2" members use the Width2/Margin*2 sizes
' and Print2.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Render calls this once for each page it produces, so after an export m_streams holds one
    ''' stream per page, in page order; the name, extension, encoding, MIME type and seek arguments
    ''' are not used.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, _
    ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, _
    ByVal mimeType As String, ByVal willSeek As Boolean) As IO.Stream
        Dim stream As IO.Stream = New IO.MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub Print_2()
        ' Throws when no export has run or the export produced no pages.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then _
        Throw New Exception("Error: no stream to print.")
        Dim printDoc As New Drawing.Printing.PrintDocument
        ' The validity test checks the default printer settings, before PrinterName is changed to
        ' Print2.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            ' Each print starts at the first page, because PrintPage advances this index one page
            ' per call.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print2
            printDoc.Print()
        End If
    End Sub
    Private Sub Export2(ByVal report As LocalReport)
        ' Page size and margins are written into the device-info XML in centimetres, so Width2 =
        ' 10 becomes "<PageWidth>10cm</PageWidth>".
        Dim deviceInfo As String = "<DeviceInfo>" + _
            "<OutputFormat>EMF</OutputFormat>" + _
            "<PageWidth>" & Width2 & "cm</PageWidth>" + _
            "<PageHeight>" & Height2 & "cm</PageHeight>" + _
            "<MarginTop>" & MarginTop2 & "cm</MarginTop>" + _
            "<MarginLeft>" & MarginLeft2 & "cm</MarginLeft>" + _
            "<MarginRight>" & MarginRight2 & "cm</MarginRight>" + _
            "<MarginBottom>" & MarginBottom2 & "cm</MarginBottom>" + _
            "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        ' A new list drops the pages from any earlier export, so the next print uses only this
        ' report.
        m_streams = New List(Of IO.Stream)()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        For Each stream As IO.Stream In m_streams
            ' Rendering leaves each stream positioned at its end, and the Metafile in PrintPage
            ' reads from the current position, so each stream is rewound first.
            stream.Position = 0
        Next
    End Sub
    ''' <summary>
    ''' PrintDocument raises this once per physical page, and it draws the EMF stream at
    ''' m_currentPageIndex.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim img As New System.Drawing.Imaging.Metafile(m_streams(m_currentPageIndex))

        'Adjust rectangular area with printer margins.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)

        'Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        'Draw the report content
        ev.Graphics.DrawImage(img, adjustedRect)

        'Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With 3 pages, the index is 1 after the first page and 3 after the last, and 3 < 3 is
        ' false, so printing stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    Private Sub cmdRight_Click(sender As System.Object, e As System.EventArgs) Handles cmdRight.Click
        ' Replace removes every space and Trim then strips other surrounding whitespace, so " 1
        ' 234 " becomes "1234".
        vCID = txtCID.Text.Replace(" ", "").Trim
        cCardID = lblINSID.Text
        pPID = txtPID.Text
        Dim frm As frmNHSOcheckPID
        frm = New frmNHSOcheckPID
        ' The card ID values are set before the modal dialog opens, and CardSearch runs only after
        ' the dialog closes.
        frm.ShowDialog()
        CardSearch()
        ' vCID and pPID last only for this click, but cCardID keeps its value.
        vCID = ""
        pPID = ""
    End Sub
    Private Sub chkDrugStock_Click(sender As System.Object, e As System.EventArgs) Handles chkDrugStock.Click
        '--------------------------drug
        ListView8.Items.Clear()
        ' The checked layout has 10 columns, with a visible balance column at index 7 and a unit
        ' label at index 9. Columns of width 0 carry data values that are not shown.
        If chkDrugStock.Checked Then
            ListView8.Columns.Clear()
            With ListView8
                .Columns.Add("หมวด", 60, HorizontalAlignment.Center)
                .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
                .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
                .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                .Columns.Add("คงเหลือ", 90, HorizontalAlignment.Right)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
                .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            End With
            ListView8.View = View.Details
            ListView8.GridLines = True
        Else
            ' The unchecked layout has 9 columns and adds UNIT_PACKAGE at index 2, which moves
            ' every hidden column one place to the right.
            ListView8.Columns.Clear()
            With ListView8
                .Columns.Add("หมวด", 60, HorizontalAlignment.Center)
                .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
                .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
                .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
                .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            End With
            ListView8.View = View.Details
            ListView8.GridLines = True
        End If
    End Sub
    ''' <summary>
    ''' Loads the remark row for the current PID, clinic and visit sequence into the remark text
    ''' boxes and form fields, and sets tmpServiceRemark to "1" when a row exists or "0" when none
    ''' does.
    ''' </summary>
    Private Sub ServiceRemark()
        Dim sqlst, sqlSelect As String
        Dim result As DataSet
        sqlSelect = "IFNULL(DX_REMARK,'') AS DX_REMARK," & _
            "IFNULL(RX_REMARK,'') AS RX_REMARK," & _
            "EXAM," & _
            "HEENT,HEART,LUNG,AB,EXT,NEURO," & _
            "IFNULL(l_va,'') AS l_va," & _
            "IFNULL(R_VA,'') AS R_VA," & _
            "IFNULL(BILL_BOOK,'') AS BILL_BOOK," & _
            "IFNULL(BILL_NO,'') AS BILL_NO "
        sqlst = "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND " & _
                "CLINIC = '" & MySqlHelper.EscapeString(txtCLINIC.Text) & "' AND " & _
                "SEQ = '" & MySqlHelper.EscapeString(sSEQ & "") & "'"
        result = ClsBusiness.Lc_Business.SELECT_TABLE(sqlSelect, " n_service_remark ", sqlst)
        ' Only the first matching row is used.
        If result.Tables(0).Rows.Count > 0 Then
            tmpServiceRemark = "1"
            txtDx_Remark.Text = result.Tables(0).Rows(0)("DX_REMARK")
            txtDrug_Remark.Text = result.Tables(0).Rows(0)("RX_REMARK")
            sHEENT = result.Tables(0).Rows(0)("HEENT")
            sHEART = result.Tables(0).Rows(0)("HEART")
            sLUNG = result.Tables(0).Rows(0)("LUNG")
            sAB = result.Tables(0).Rows(0)("AB")
            sExt = result.Tables(0).Rows(0)("EXT")
            sNeuro = result.Tables(0).Rows(0)("NEURO")
            sVAleft = result.Tables(0).Rows(0)("R_VA")
            sVARight = result.Tables(0).Rows(0)("l_va")
            sBILL_BOOK = result.Tables(0).Rows(0)("BILL_BOOK")
            sBILL_NO = result.Tables(0).Rows(0)("BILL_NO")
            sExResult = result.Tables(0).Rows(0)("EXAM")
        Else
            tmpServiceRemark = "0"
            txtDx_Remark.Text = ""
            txtDrug_Remark.Text = ""
            tmpServiceRemark = "0"
            txtDx_Remark.Text = ""
            txtDrug_Remark.Text = ""
            sHEENT = ""
            sHEART = ""
            sLUNG = ""
            sAB = ""
            sExt = ""
            sNeuro = ""
            sVAleft = ""
            sVARight = ""
            sBILL_BOOK = ""
            sBILL_NO = ""
            sExResult = ""
        End If
    End Sub
    Private Sub cmdPrintDrug_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintDrug.Click
        tmpNationPrint = ""
        Dim tmpCode As String = ""
        Dim ListX As ListViewItem
        ' The first code from each checked item is joined into gICD2 with commas, so checked codes
        ' A and B give "A,B".
        For Each ListX In ListView4.Items
            If ListX.Checked Then
                tmpCode = ListX.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = tmpCode
                Else
                    gICD2 = gICD2 & "," & tmpCode
                End If
            End If
        Next
        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
        Else
            ' tmpNationPrint is reset at the top of this method and is read after this call to
            ' choose the label layout.
            PrintDrugLabel(gICD2)
            Try
                Dim frm As frmReportView
                frm = New frmReportView
                ' A PrintView1 of "1" shows a preview window, and any other value prints straight
                ' to Print1 without a preview.
                If PrintView1 = "1" Then
                    Dim pram As New ReportParameter("RateId")
                    ' A dDrugLabel of "1" picks rptDrugLabel2 whatever tmpNationPrint holds.
                    ' Otherwise "0" picks rptDrugLabel, and any other value picks the nation
                    ' layout.
                    If dDrugLabel = "1" Then
                        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel2.rdlc"
                    Else
                        If tmpNationPrint = "0" Then
                            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel.rdlc"
                        Else
                            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNation.rdlc"
                        End If
                    End If
                    frm.ReportViewer1.LocalReport.DataSources.Clear()
                    frm.ReportViewer1.LocalReport.EnableExternalImages = True
                    ' The data source name must match the dataset name inside the RDLC file, or
                    ' the report gets no rows.
                    CurrentReportDataSource.Name = "DataSet10F"
                    CurrentReportDataSource.value = dsRpt.Tables(0)
                    frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
                    ' When the test flag is "1", the report is prepared but the preview is never
                    ' shown.
                    If ClsLicense.strForTest = "1" Then
                        Exit Sub
                    End If
                    frm.ShowDialog()
                Else
                    Dim report2 As New LocalReport
                    report2.EnableExternalImages = True
                    If dDrugLabel = "1" Then
                        report2.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel2.rdlc"
                    Else
                        If tmpNationPrint = "0" Then
                            report2.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel.rdlc"
                        Else
                            report2.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNation.rdlc"
                        End If
                    End If
                    report2.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
                    ' Export must fill m_streams before Print reads it.
                    Export(report2)
                    Print()
                End If
            Catch ex As Exception
                MessageBox.Show("ไม่สามารถพิมพ์ได้ โปรดตรวจสอบวิธีใช้ หรือ LOT ยา หรือสายต่อเครื่องพิมพ์ หรือ Driver เครื่องพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as Export2, but uses the Width1, Height1 and Margin*1 page settings.
    ''' </summary>
    Private Sub Export(ByVal report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo>" + _
            "<OutputFormat>EMF</OutputFormat>" + _
            "<PageWidth>" & Width1 & "cm</PageWidth>" + _
            "<PageHeight>" & Height1 & "cm</PageHeight>" + _
            "<MarginTop>" & MarginTop1 & "cm</MarginTop>" + _
            "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" + _
            "<MarginRight>" & MarginRight1 & "cm</MarginRight>" + _
            "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" + _
            "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        m_streams = New List(Of IO.Stream)()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        For Each stream As IO.Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Works the same way as Print_2, but sends the pages to Print1. Each call makes a new
    ''' PrintDocument, so the PrintPage handler is attached only once per print job.
    ''' </summary>
    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then _
        Throw New Exception("Error: no stream to print.")
        Dim printDoc As New Drawing.Printing.PrintDocument
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub
End Class
