''' <summary>
''' Builds and prints drug labels for a drug and dose chosen from two linked combo boxes. Showdata
''' fills the drug list from the chosen radio button's set of charge items, and picking a drug makes
''' SearchDrugDose load that drug's doses. PrintCmd first calls PrintLabLabel to fill dsRpt with one
''' row per copy. Depending on PrintView1, it then either previews rptDrugLabelNon.rdlc or renders
''' it to EMF streams with Export, which Print and PrintPage send page by page to the printer named
''' in Print1.
''' </summary>
Public Class frmDrugLabelNon
    Dim tmpLABCOST As Double = 0
    Dim tmpCHARGEITEM As String = ""
    Dim tmpLABFU As String = ""
    Dim tmpResultType As String = ""
    Dim chkData As Boolean = False
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' Declared without a type, so it is an Object and Name and value are set through late binding.
    ''' The same instance is reused for every preview.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Holds the table built by PrintLabLabel; both print paths read dsRpt.Tables(0).
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' One memory stream per rendered EMF page, filled through CreateStream during Export and read
    ''' in order by PrintPage.
    ''' </summary>
    Private m_streams As IList(Of IO.Stream)
    ''' <summary>
    ''' Index of the next page for PrintPage to draw; Print resets it to 0 before each print job.
    ''' </summary>
    Private m_currentPageIndex As Integer

    Private Sub frmDrugLabelNon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Showdata()
    End Sub
    ''' <summary>
    ''' Both queries group by DIDSTD so each drug code appears once, sorted by name. If no rows come
    ''' back, the combo keeps its previous data source.
    ''' </summary>
    Private Sub Showdata()
        Dim dt As DataSet
        If RadioButton1.Checked = True Then
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "l_drugprice", " WHERE STATUS = '1' AND CHARGEITEM IN('03','04','17') GROUP BY DIDSTD ORDER BY DNAME")
        Else
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "l_drugprice", " WHERE STATUS = '1' AND CHARGEITEM NOT IN('03','04','17') GROUP BY DIDSTD ORDER BY DNAME")
        End If
        If dt.Tables(0).Rows.Count > 0 Then
            With cboDrug
                .DataSource = dt.Tables(0)
                .DisplayMember = "DNAME"  'แสดงชื่อ
                .ValueMember = "DIDSTD"  'รหัสที่เก็บ ประเภท
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        PrintCmd()
    End Sub
    ''' <summary>
    ''' The label data must be built before either path, since both bind dsRpt.Tables(0).
    ''' </summary>
    Private Sub PrintCmd()
        Dim _Report As New frmReportView

        Call PrintLabLabel()
        If PrintView1 = "1" Then
            Dim repart As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            _Report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNon.rdlc"
            _Report.ReportViewer1.LocalReport.DataSources.Clear()
            _Report.ReportViewer1.LocalReport.EnableExternalImages = True
            ' This name must match the dataset name defined inside rptDrugLabelNon.rdlc, or the
            ' report finds no data.
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            _Report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' When ClsLicense.strForTest is "1", the report is set up but the preview dialog is
            ' not shown.
            If ClsLicense.strForTest = "1" Then Exit Sub
            _Report.ShowDialog()
        Else
            ' Direct printing renders with no viewer, using the same report file and dataset name
            ' as the preview.
            Dim localReport As Microsoft.Reporting.WinForms.LocalReport = New Microsoft.Reporting.WinForms.LocalReport
            localReport.EnableExternalImages = True
            localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNon.rdlc"
            localReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(localReport)
            Print()
        End If
    End Sub
    Private Sub Export(ByVal report As Microsoft.Reporting.WinForms.LocalReport)
        ' Page size and margins come from shared settings, in centimetres; EMF output lets each
        ' page be drawn as a Metafile.
        Dim deviceInfo As String = "<DeviceInfo>" & _
            "<OutputFormat>EMF</OutputFormat>" & "<PageWidth>" & Width1 & "cm</PageWidth>" & "<PageHeight>" & Height1 & "cm</PageHeight>" & _
            "<MarginTop>" & MarginTop1 & "cm</MarginTop>" & "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" & "<MarginRight>" & MarginRight1 & "cm</MarginRight>" & _
            "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" & "</DeviceInfo>"
        Dim warnings() As Microsoft.Reporting.WinForms.Warning
        m_streams = New List(Of IO.Stream)()
        ' Render calls CreateStream once for each page it produces; the warnings are not examined.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        ' Each stream is rewound after writing so the Metafile in PrintPage reads it from the
        ' start.
        For Each stream As IO.Stream In m_streams
            stream.Position = 0
        Next
    End Sub
    ''' <summary>
    ''' Render callback: every stream it returns is kept in m_streams in page order.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, _
       ByVal fileNameExtension As String, _
       ByVal encoding As System.Text.Encoding, _
       ByVal mimeType As String, _
       ByVal willSeek As Boolean) As IO.Stream

        Dim stream As IO.Stream = New IO.MemoryStream()
        m_streams.Add(stream)

        Return stream
    End Function
    Private Sub PrintPage(ByVal sender As Object, _
                          ByVal ev As Drawing.Printing.PrintPageEventArgs)
        Dim pageImage As New Drawing.Imaging.Metafile(m_streams(m_currentPageIndex))

        ' Shifting by the hard margins lines the image up with the physical page edge; with
        ' HardMarginX 12, the left edge moves from 0 to -12.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), _
                                          ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), _
                                          ev.PageBounds.Width, _
                                          ev.PageBounds.Height)

        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)

        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With 3 streams, drawing index 2 moves the index to 3, and 3 < 3 is false, so printing
        ' stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    Private Sub Print()
        ' Export must have run and produced at least one page first.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New Drawing.Printing.PrintDocument

        ' The validity check is made on the default printer, before PrinterName is switched to
        ' Print1.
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
    ''' Each copy requested in NumericUpDown1 adds an identical row. Only FIELD1, FIELD3, FIELD4,
    ''' FIELD8, FIELD9 and FIELD10 are set; the other columns stay empty.
    ''' </summary>
    Private Sub PrintLabLabel()
        Dim arrData() As String = Nothing
        Dim tblRpt As New DataTable
        tblRpt.Clear()
        Dim clmFIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim clmFIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim clmFIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim clmFIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim clmFEILD5 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim clmFEILD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim clmFIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim clmFIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim clmFIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim clmFIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        tblRpt.Columns.Add(clmFIELD1)
        tblRpt.Columns.Add(clmFIELD2)
        tblRpt.Columns.Add(clmFIELD3)
        tblRpt.Columns.Add(clmFIELD4)
        tblRpt.Columns.Add(clmFEILD5)
        tblRpt.Columns.Add(clmFEILD6)
        tblRpt.Columns.Add(clmFIELD7)
        tblRpt.Columns.Add(clmFIELD8)
        tblRpt.Columns.Add(clmFIELD9)
        tblRpt.Columns.Add(clmFIELD10)

        Dim CNAME1 As String = ""
        Dim CNAME2 As String = ""

        Try
            ' A Value of 3 runs i = 0, 1, 2 and gives three rows.
            For i As Decimal = 0 To NumericUpDown1.Value - 1
                ' This clears the dataset on each pass, so after the loop it holds only the new
                ' table.
                dsRpt.Tables.Clear()
                Dim NewRow As DataRow = tblRpt.NewRow
                ' Expands the abbreviated hospital prefix to its full form for the label heading.
                NewRow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' With no phone number, the phone line is left blank instead of showing the prefix
                ' alone.
                If vTEL <> "" Then
                    NewRow("FIELD3") = "โทร " & vTEL
                Else
                    NewRow("FIELD3") = ""
                End If
                ' The patient name is a dotted blank to fill by hand; the drug action is looked up
                ' by the selected drug code.
                NewRow("FIELD4") = "ชื่อ-นามสกุล:...................................." & vbNewLine & _
                                   "ยา: " & cboDrug.Text & vbNewLine & _
                                   "สรรพคุณ: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_ACTION(cboDrug.SelectedValue)

                NewRow("FIELD8") = "วิธีใช้: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(cboDrugDose.SelectedValue)
                ' The report loads the logo from this file path, which is why both print paths set
                ' EnableExternalImages.
                NewRow("FIELD10") = Application.StartupPath & "\Reports\logo.png"
                NewRow("FIELD9") = "คำเตือน: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_WARNING(cboDrug.SelectedValue)

                tblRpt.Rows.Add(NewRow)
            Next
            ' Any exception in the loop is shown in a message box and the table is not added.
            dsRpt.Tables.Add(tblRpt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SearchDrugDose()
        ' Backslashes and single quotes in the drug code are escaped before it is placed in the
        ' WHERE text. Each dose displays as prefix : dose, and ROWID is the stored value.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_ID,CONCAT(DOSE_PREFIX,' : ',DRUG_DOSE) AS DRUG_DOSE", "d_drug_dose", " WHERE DRUG_ID = '" & Replace(Replace(CStr(cboDrug.SelectedValue), "\", "\\"), "'", "''") & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboDrugDose
                .DataSource = dt.Tables(0)
                .DisplayMember = "DRUG_DOSE" 'แสดงชื่อ
                .ValueMember = "ROWID"  'รหัสที่เก็บ ประเภท
                .SelectedIndex = 0
            End With
        Else
            ' With no doses, the combo is emptied, so the previous drug's doses do not stay
            ' selectable.
            cboDrugDose.DataSource = Nothing
        End If

    End Sub
    ''' <summary>
    ''' After a drug is chosen, doses are reloaded and the dose list opens so the user can pick one
    ''' at once.
    ''' </summary>
    Private Sub cboDrug_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDrug.SelectionChangeCommitted
        SearchDrugDose()
        cboDrugDose.Focus()
        cboDrugDose.DroppedDown = True
    End Sub

    ''' <summary>
    ''' The drug code and name are handed to frmDrugSelectDose through shared variables, and doses
    ''' are reloaded after it closes so edits show up.
    ''' </summary>
    Private Sub cmdDrugDoseEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        dDIDSTD = cboDrug.SelectedValue
        dDNAME = cboDrug.Text
        Dim frmSelectDose As New frmDrugSelectDose

        frmSelectDose.ShowDialog()
        SearchDrugDose()
    End Sub

    ''' <summary>
    ''' Switching the charge item group reloads the drug list.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Showdata()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Showdata()
    End Sub
End Class
