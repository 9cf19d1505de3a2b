' Builds report datasets and prints them from the service form. Lab results and a patient card
' header become DataTables of string columns placed in the shared dsRpt, and checked drug items
' are gathered into the comma list gICD2 before their labels are produced. Reports are either
' shown in a frmReportView preview or rendered by Export into one EMF MemoryStream per page,
' collected in m_streams. Print, Print_2 and Print_3 hand those streams to a PrintDocument whose
' PrintPage handler walks them with m_currentPageIndex, so Export or Export2 must run first. gICD2
' is shared state that some methods build up and others clear.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dsRpt with one table holding one row per (PID, DATE_SERV) group for the visit in
    ''' ModVariable.sSEQ. Each row carries a patient header, the service date and a few lab results
    ''' as text.
    ''' </summary>
    Private Sub PrintLAB(ByVal strDID As String)

        ' The query pivots lab rows: each SUM(CASE ...) picks LABRESULT for given ROWID values
        ' into a named column, and grouping by PID and DATE_SERV gives one row per service date. A
        ' column with no matching ROWID in a group comes back NULL. FBS sums ROWIDs 1 and 2, so if
        ' both exist their results are added. Backslashes and single quotes in sSEQ are doubled
        ' before it is placed inside the quoted literal.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,DATE_SERV," & _
                                    " SUM(CASE WHEN C.ROWID = '1' OR C.ROWID = '2'  THEN LABRESULT END) AS FBS," & _
                                    " SUM(CASE WHEN C.ROWID = '3' THEN LABRESULT END) AS HbA1C," & _
                                    " SUM(CASE WHEN C.ROWID = '10' THEN LABRESULT END) AS CHO," & _
                                    " SUM(CASE WHEN C.ROWID = '9' THEN LABRESULT END) AS TRI," & _
                                    " SUM(CASE WHEN C.ROWID = '14' THEN LABRESULT END) AS URIC," & _
                                    " SUM(CASE WHEN C.ROWID = '6' THEN LABRESULT END) AS BUN," & _
                                    " SUM(CASE WHEN C.ROWID = '7' THEN LABRESULT END) AS CR," & _
                                    " SUM(CASE WHEN C.ROWID = '11' THEN LABRESULT END) AS HDL," & _
                                    " SUM(CASE WHEN C.ROWID = '12' THEN LABRESULT END) AS LDL," & _
                                    " SUM(CASE WHEN C.ROWID = '18' THEN LABRESULT END) AS Na," & _
                                    " SUM(CASE WHEN C.ROWID = '19' THEN LABRESULT END) AS K," & _
                                    " SUM(CASE WHEN C.ROWID = '20' THEN LABRESULT END) AS Cl," & _
                                    " SUM(CASE WHEN C.ROWID = '21' THEN LABRESULT END) AS CO2," & _
                                    " SUM(CASE WHEN C.ROWID = '8' THEN LABRESULT END) AS eGFR," & _
                                    " SUM(CASE WHEN C.ROWID = '22' THEN LABRESULT END) AS UMB," & _
                                    " SUM(CASE WHEN C.ROWID = '24' THEN LABRESULT END) AS PU", _
                                 "m_labfu B JOIN  l_lab_report C ON(B.LAB_CODE = C.LAB_CODE)", _
                                        " WHERE B.STATUS_AF <> '8' AND SEQ = '" & Replace(Replace(ModVariable.sSEQ, "\", "\\"), "'", "''") & "'  GROUP BY PID,DATE_SERV")

        ' With no rows nothing below runs: dsRpt keeps whatever tables it already had, and only
        ' gICD2 is cleared.
        If dt.Tables(0).Rows.Count > 0 Then

            Dim ColumnsName As String() = Nothing
            ' Every column is a string and is written by name below. The spellings FEILD5 and
            ' FEILD15 must stay in step with the writes that use them.
            Dim dt_Formated As New DataTable
            dt_Formated.Clear()

            Dim column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim column5 As New DataColumn("FEILD5", Type.GetType("System.String"))
            Dim column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim column12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim column13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim column14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim column15 As New DataColumn("FEILD15", Type.GetType("System.String"))
            Dim column16 As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim column17 As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim column18 As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim column19 As New DataColumn("FIELD19", Type.GetType("System.String"))
            Dim column20 As New DataColumn("FIELD20", Type.GetType("System.String"))

            dt_Formated.Columns.Add(column1)
            dt_Formated.Columns.Add(column2)
            dt_Formated.Columns.Add(column3)
            dt_Formated.Columns.Add(column4)
            dt_Formated.Columns.Add(column5)
            dt_Formated.Columns.Add(column6)
            dt_Formated.Columns.Add(column7)
            dt_Formated.Columns.Add(column8)
            dt_Formated.Columns.Add(column9)
            dt_Formated.Columns.Add(column10)
            dt_Formated.Columns.Add(column11)
            dt_Formated.Columns.Add(column12)
            dt_Formated.Columns.Add(column13)
            dt_Formated.Columns.Add(column14)
            dt_Formated.Columns.Add(column15)
            dt_Formated.Columns.Add(column16)
            dt_Formated.Columns.Add(column17)
            dt_Formated.Columns.Add(column18)
            dt_Formated.Columns.Add(column19)
            dt_Formated.Columns.Add(column20)

            Dim newRow As DataRow

            Dim dr1 As DataRow
            Dim FBS As String = ""
            Dim CR As String = ""
            Dim HbA1C As String = ""
            Dim FBS_Diag As String = ""
            Dim ALBUMIN As String = ""
            Dim TC As String = ""
            Dim TG As String = ""
            Dim UMB_DM As String = ""
            Dim UMB_DX As String = ""
            Dim URIC As String = ""
            Dim GFR As String = "0.00"
            Dim BUN As String = ""
            Dim TGRT As String = ""
            Dim UA As String = ""

            Dim HDL As String = ""
            Dim LDL As String = ""
            Dim Na As String = ""
            Dim K As String = ""
            Dim Cl As String = ""
            Dim CO2 As String = ""

            Dim LAB_UMB As String = ""
            Dim LAB_PU As String = ""

            Dim tmpDate As Date


            Try

                For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                    dr1 = dt.Tables(0).Rows(i)
                    ' Clearing on every pass only matters before the single Add after the loop,
                    ' which leaves dsRpt with exactly one table on success.
                    dsRpt.Tables.Clear()

                    newRow = dt_Formated.NewRow()

                    ' Each result is copied as text, and a NULL from the pivot becomes an empty
                    ' string. Because every variable is reassigned on each pass, no value carries
                    ' over from the previous row.
                    If Not IsDBNull(dr1("FBS")) Then
                        FBS = dr1("FBS").ToString
                    Else
                        FBS = ""
                    End If

                    If Not IsDBNull(dr1("HbA1C")) Then
                        HbA1C = dr1("HbA1C").ToString
                    Else
                        HbA1C = ""
                    End If


                    If Not IsDBNull(dr1("BUN")) Then
                        BUN = dr1("BUN").ToString
                    Else
                        BUN = ""
                    End If

                    If Not IsDBNull(dr1("CR")) Then
                        CR = dr1("CR").ToString
                    Else
                        CR = ""
                    End If

                    If Not IsDBNull(dr1("eGFR")) Then
                        GFR = dr1("eGFR").ToString
                    Else
                        GFR = ""
                    End If

                    If Not IsDBNull(dr1("TRI")) Then
                        TGRT = dr1("TRI").ToString
                    Else
                        TGRT = ""
                    End If

                    If Not IsDBNull(dr1("CHO")) Then
                        TC = dr1("CHO").ToString
                    Else
                        TC = ""
                    End If

                    If Not IsDBNull(dr1("HDL")) Then
                        HDL = dr1("HDL").ToString
                    Else
                        HDL = ""
                    End If

                    If Not IsDBNull(dr1("LDL")) Then
                        LDL = dr1("LDL").ToString
                    Else
                        LDL = ""
                    End If

                    If Not IsDBNull(dr1("Na")) Then
                        Na = dr1("Na").ToString
                    Else
                        Na = ""
                    End If

                    If Not IsDBNull(dr1("K")) Then
                        K = dr1("K").ToString
                    Else
                        K = ""
                    End If

                    If Not IsDBNull(dr1("Cl")) Then
                        Cl = dr1("Cl").ToString
                    Else
                        Cl = ""
                    End If

                    If Not IsDBNull(dr1("CO2")) Then
                        CO2 = dr1("CO2").ToString
                    Else
                        CO2 = ""
                    End If


                    If Not IsDBNull(dr1("UMB")) Then
                        LAB_UMB = dr1("UMB").ToString
                    Else
                        LAB_UMB = ""
                    End If


                    If Not IsDBNull(dr1("PU")) Then
                        LAB_PU = dr1("PU").ToString
                    Else
                        LAB_PU = ""
                    End If

                    ' The name text boxes and tmpAge come from the form, so every row repeats the
                    ' same patient header.
                    newRow("FIELD1") = "ชื่อ  " & txtName.Text & "   " & txtLName.Text & "   อายุ " & tmpAge & " ปี"
                    ' DATE_SERV is read as yyyyMMdd digits. The first four are turned into a
                    ' number and 543 is added, then the last four are appended. For example, year
                    ' digits 2000 become 2543 followed by the same month and day digits, parsed in
                    ' the current culture. A value shorter than eight characters throws and lands
                    ' in the Catch.
                    tmpDate = Date.ParseExact(CDbl(dr1("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    newRow("FIELD2") = "วันที่ตรวจ LAB  " & tmpDate.ToString("d MMM yy")
                    ' Only FIELD1 to FIELD8 (with FEILD5) are filled; the other columns stay null
                    ' in every row.
                    newRow("FIELD3") = FBS
                    newRow("FIELD4") = HbA1C
                    newRow("FEILD5") = LAB_PU
                    newRow("FIELD6") = TC
                    newRow("FIELD7") = TGRT
                    newRow("FIELD8") = LDL

                    dt_Formated.Rows.Add(newRow)

                Next

                ' The table is added once, after all rows are built.
                dsRpt.Tables.Add(dt_Formated)


            Catch ex As Exception
                ' On failure the sub exits here, so gICD2 is not cleared on this path.
                MessageBox.Show(ex.Message, "Error PRINT LAB", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If

        gICD2 = ""

    End Sub

    ''' <summary>
    ''' Builds a single-row header dataset in dsRpt for a card: facility name, phone, patient name
    ''' and age, HN/CID, coverage lines and a logo path. FIELD2 and FIELD5 to FIELD7 are left null.
    ''' </summary>
    Private Sub PrintLAB2()

        Dim ColumnsName As String() = Nothing
        Dim dt_Formated As New DataTable
        dt_Formated.Clear()

        Dim column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As New DataColumn("FIELD10", Type.GetType("System.String"))

        dt_Formated.Columns.Add(column1)
        dt_Formated.Columns.Add(column2)
        dt_Formated.Columns.Add(column3)
        dt_Formated.Columns.Add(column4)
        dt_Formated.Columns.Add(column5)
        dt_Formated.Columns.Add(column6)
        dt_Formated.Columns.Add(column7)
        dt_Formated.Columns.Add(column8)
        dt_Formated.Columns.Add(column9)
        dt_Formated.Columns.Add(column10)

        Try
            dsRpt.Tables.Clear()

            Dim newRow As DataRow = dt_Formated.NewRow()
            ' The abbreviated prefix in vHname is replaced with its full wording before display.
            newRow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' A blank vTEL gives an empty FIELD3 instead of a bare label.
            If vTEL <> "" Then
                newRow("FIELD3") = "โทร " & vTEL
            Else
                newRow("FIELD3") = ""
            End If

            newRow("FIELD4") = "ชื่อ  " & txtName.Text & "  " & txtLName.Text & "   อายุ " & tmpAge & " ปี"
            ' vbCrLf splits each of these fields onto two lines within one report cell.
            newRow("FIELD8") = "HN : " & txtHN.Text & vbCrLf & "CID : " & txtCID.Text
            newRow("FIELD9") = "สิทธิ์ : " & lblINTYPE_NEW.Text & vbCrLf & "เลขที่บัตร : " & lblINSID.Text
            ' This is a file path, not image data. A report showing it needs EnableExternalImages,
            ' which the print paths below set.
            newRow("FIELD10") = (Application.StartupPath & "\Reports\logo.png")
            dt_Formated.Rows.Add(newRow)

            dsRpt.Tables.Add(dt_Formated)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error PRNT CARD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        gICD2 = ""

    End Sub

    ''' <summary>
    ''' Collects the codes of the checked drug items and passes them to PrintDrugLabel, then either
    ''' previews or prints the label report from dsRpt.Tables(0). When CheckBox3 is ticked it also
    ''' prints the combined drug sheet.
    ''' </summary>
    Private Sub cmdPrintDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintDrug.Click
        ' This is cleared before PrintDrugLabel runs, and the report choice below reads it
        ' afterwards.
        tmpNationPrint = ""
        Dim DrugICD As String = ""
        ' Codes are appended to gICD2 as a comma list; for example, checked items A1 and B2 give
        ' "A1,B2". Because this appends, gICD2 must be empty on entry.
        For Each FilaSel As ListViewItem In ListView4.Items
            If FilaSel.Checked = True Then
                DrugICD = FilaSel.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = DrugICD
                Else
                    gICD2 = gICD2 & "," & DrugICD
                End If
            End If
        Next

        ' Nothing checked leaves gICD2 empty, so the user is warned and nothing prints.
        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
            Exit Sub
        End If
        PrintDrugLabel(gICD2)
        Try

            Dim mReportViewer As New frmReportView

            ' PrintView1 = "1" selects the on-screen preview. Any other value renders to EMF and
            ' sends the pages straight to printer Print1.
            If PrintView1 = "1" Then

                Dim rateIdParam As New ReportParameter("RateId")
                ' dDrugLabel "1" selects rptDrugLabel2 regardless of tmpNationPrint. Otherwise
                ' only tmpNationPrint = "0" selects rptDrugLabel; every other value, including the
                ' "" set above, selects rptDrugLabelNation.
                If dDrugLabel = "1" Then
                    mReportViewer.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptDrugLabel2.rdlc"
                Else
                    If tmpNationPrint = "0" Then
                        mReportViewer.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptDrugLabel.rdlc"
                    Else
                        mReportViewer.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptDrugLabelNation.rdlc"
                    End If
                End If
                ' Sources are cleared before the shared CurrentReportDataSource is added, so the
                ' viewer holds a single source named DataSet10F, the same name the direct-print
                ' branch uses.
                mReportViewer.ReportViewer1.LocalReport.DataSources.Clear()
                mReportViewer.ReportViewer1.LocalReport.EnableExternalImages = True
                CurrentReportDataSource.Name = "DataSet10F"
                CurrentReportDataSource.value = dsRpt.Tables(0)
                mReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
                ' With strForTest = "1" the handler returns here, so neither the preview nor the
                ' CheckBox3 printing happens.
                If ClsLicense.strForTest = "1" Then Exit Sub
                mReportViewer.ShowDialog()

            Else

                ' Direct print: Export renders the pages into m_streams, then Print sends them to
                ' Print1.
                Dim localReport As New LocalReport()
                localReport.EnableExternalImages = True
                If dDrugLabel = "1" Then
                    localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel2.rdlc"
                Else
                    If tmpNationPrint = "0" Then
                        localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel.rdlc"
                    Else
                        localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNation.rdlc"
                    End If
                End If
                localReport.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
                Export(localReport)

                Print()

            End If

        Catch ex As Exception
            ' Any failure in rendering or printing shows this message and also skips PrintDrugAll.
            MessageBox.Show("ไม่สามารถพิมพ์ได้ โปรดตรวจสอบวิธีใช้ หรือ LOT ยา หรือสายต่อเครื่องพิมพ์ หรือ Driver เครื่องพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' This runs outside the Try, so an exception in PrintDrugAll is not caught by this
        ' handler.
        If CheckBox3.Checked = True Then
            PrintDrugAll()
        End If


    End Sub

    ''' <summary>
    ''' Follows the same flow as the label print, but uses rptDrugAll, PrintDrugLabelAll and
    ''' Print_3. Checked codes are appended to whatever gICD2 already holds. It has no error handler
    ''' of its own.
    ''' </summary>
    Private Sub PrintDrugAll()

        Dim DrugICD As String = ""
        For Each FilaSel As ListViewItem In ListView4.Items
            If FilaSel.Checked = True Then
                DrugICD = FilaSel.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = DrugICD
                Else
                    gICD2 = gICD2 & "," & DrugICD
                End If
            End If
        Next

        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
            Exit Sub
        End If

        PrintDrugLabelAll(gICD2)

        Dim mReportViewer As New frmReportView
        If PrintView1 = "1" Then
            Dim rateIdParam As New ReportParameter("RateId")

            mReportViewer.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptDrugAll.rdlc"

            mReportViewer.ReportViewer1.LocalReport.DataSources.Clear()
            mReportViewer.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            mReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' As in the label print, strForTest = "1" returns before the preview is shown.
            If ClsLicense.strForTest = "1" Then Exit Sub
            mReportViewer.ShowDialog()

        Else

            Dim localReport As New LocalReport()
            localReport.EnableExternalImages = True
            localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAll.rdlc"
            localReport.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(localReport)

            ' Print_3 also targets printer Print1.
            Print_3()

        End If

    End Sub


    ''' <summary>
    ''' Reads data.xml from a path relative to the process's current directory, not
    ''' Application.StartupPath. Tables(0) throws if the file yields no table.
    ''' </summary>
    Private Function LoadSalesData() As DataTable
        ' Create a new DataSet object.
        Dim dataSet As New DataSet()

        dataSet.ReadXml(".\Reports\data.xml")

        ' Return the first DataTable in the DataSet.
        Return dataSet.Tables(0)


    End Function


    ''' <summary>
    ''' This is the callback for LocalReport.Render. Each call supplies a fresh MemoryStream for one
    ''' rendered page and records it in m_streams in page order. The name, extension, encoding, MIME
    ''' type and seek arguments are ignored.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream



        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream

    End Function


    ''' <summary>
    ''' Renders the report using the first page-size set (Width1, Height1, MarginTop1 and so on),
    ''' all in centimetres. With the "Image" renderer and EMF output format, each page is written to
    ''' its own stream through CreateStream.
    ''' </summary>
    Private Sub Export(ByVal report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo>" + "<OutputFormat>EMF</OutputFormat>" + "<PageWidth>" & Width1 & "cm</PageWidth>" + "<PageHeight>" & Height1 & "cm</PageHeight>" + "<MarginTop>" & MarginTop1 & "cm</MarginTop>" + "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" + "<MarginRight>" & MarginRight1 & "cm</MarginRight>" + "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" + "</DeviceInfo>"
        Dim warnings() As Warning
        ' A new list replaces the previous one, so only this render's pages are printed.
        m_streams = New List(Of Stream)()

        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        ' Streams are left at their end after writing. Rewinding lets Metafile read each one from
        ' the start.
        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Works the same as Export but uses the second size set (Width2, Height2, MarginTop2 and so
    ''' on). It also replaces m_streams.
    ''' </summary>
    Private Sub Export2(ByVal report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo>" + "<OutputFormat>EMF</OutputFormat>" + "<PageWidth>" & Width2 & "cm</PageWidth>" + "<PageHeight>" & Height2 & "cm</PageHeight>" + "<MarginTop>" & MarginTop2 & "cm</MarginTop>" + "<MarginLeft>" & MarginLeft2 & "cm</MarginLeft>" + "<MarginRight>" & MarginRight2 & "cm</MarginRight>" + "<MarginBottom>" & MarginBottom2 & "cm</MarginBottom>" + "</DeviceInfo>"
        Dim warnings() As Warning
        m_streams = New List(Of Stream)()

        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Handles one PrintPage event: it draws the page at m_currentPageIndex and tells the
    ''' PrintDocument whether another follows. Pages therefore print in the order CreateStream added
    ''' them.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))
        ' The graphics origin sits at the printable area, so subtracting the hard margins moves
        ' the image back to the paper's edge. For example, HardMarginX 12.5 gives CInt 12
        ' (rounding to even), so a Left of 0 becomes -12.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX),
                                          ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY),
                                          ev.PageBounds.Width,
                                          ev.PageBounds.Height)

        ' A white fill is drawn first so transparent parts of the metafile print as blank paper.
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        ev.Graphics.DrawImage(pageImage, adjustedRect)

        m_currentPageIndex += 1

        ' With three streams, the third call raises the index to 3 and sets HasMorePages to False,
        ' which ends the job.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)

    End Sub

    ''' <summary>
    ''' Precondition: Export or Export2 must have filled m_streams, otherwise this throws. Prints to
    ''' the printer named in Print1.
    ''' </summary>
    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If

        Dim printDoc As New PrintDocument()
        ' IsValid is checked on the default printer settings, before PrinterName is replaced with
        ' Print1.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")

        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            ' The index is reset so every job starts at the first stream; PrintPage advances it
            ' from there.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Works the same as Print, but targets the printer named in Print2.
    ''' </summary>
    Private Sub Print_2()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If

        Dim printDoc As New PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")

        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print2
            printDoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Works the same as Print, including targeting Print1.
    ''' </summary>
    Private Sub Print_3()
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

End Class
