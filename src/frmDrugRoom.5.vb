' Builds drug-label data for the current visit, renders a report to page images and prints them,
' and loads a dispensed drug line for editing. PrintDrugLabelAll reads the visit's drug rows, its
' appointment and its primary diagnosis, and puts one ten-column string row per drug into dsRpt.
' Export renders a LocalReport into EMF pages, with CreateStream collecting one stream per page in
' m_streams. Print then walks those streams through PrintPage, using m_currentPageIndex as a
' shared cursor, so Export must run before Print. SelectNextSEQ loads the next visit still waiting
' on the entered date, and ListView2_Click copies the clicked drug line into the tmp fields and
' the edit controls.
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDrugDel As System.Windows.Forms.Button
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button
    Friend WithEvents ListView8 As System.Windows.Forms.ListView

    ''' <summary>
    ''' These fields hold the values of the ListView2 row last clicked, as set by ListView2_Click.
    ''' </summary>
    Private tmpDIDSTD As String
    Private tmpLOT_NO As String
    Private tmpWITHDRAW_NO As String
    Private tmpDRUGCOST As Double
    Private tmpAMOUNT As String
    Private tmpDrugDose As String
    Private tmpDAMOUNT As String
    Private tmpDROWID As String

    Private Sub PrintDrugLabelAll(ByVal strDID As String)
        Dim dsLabel As DataSet = Nothing
        Dim strSQL As String
        Dim i As Integer
        Dim dsAPP As DataSet
        Dim strAPP As String
        Dim dsICD10 As DataSet

        strSQL = "SEQ,A.DIDSTD,A.AMOUNT,A.DATE_SERV,TIME_SERV,A.UNIT,B.DIDSTD,DRUG_CODE,B.DNAME,A.DRUGPRICE,A.DRUGCOST,B.INDICATION,B.USED,B.WARNING,A.DRUG_DOSE"
        Dim strFrom As String = " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)"
        ' strDID is pasted straight into IN(...), so the caller must pass a comma-separated list
        ' that is valid in SQL; only rows for visit sSEQ whose STATUS_AF is not '8' are returned.
        dsLabel = ClsBusiness.Lc_Business.SELECT_TABLE(strSQL, strFrom, " WHERE SEQ = '" & ModVariable.sSEQ & "' AND STATUS_AF <> '8' AND A.DIDSTD IN(" & strDID & ") ")
        '*********เช็ควันนัด
        dsAPP = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", " m_appointment", " WHERE SEQ = '" & ModVariable.sSEQ & "' AND STATUS_AF <> '8'")
        '*********เช็ค Icd10
        dsICD10 = ClsBusiness.Lc_Business.SELECT_TABLE(" DIAGCODE,DESC_THAI,PROVIDER", " m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)", " WHERE SEQ = '" & ModVariable.sSEQ & "' AND STATUS_AF <> '8' AND DIAGTYPE = '1' ")
        strAPP = ""
        ' Only the first appointment row is used, and APDATE is read as a yyyyMMdd string.
        If dsAPP.Tables(0).Rows.Count > 0 Then
            strAPP = dsAPP.Tables(0).Rows(0)("APDATE")

        Else
            strAPP = ""
        End If
        ' With no label rows, nothing is added and dsRpt is left as it was.
        If dsLabel.Tables(0).Rows.Count > 0 Then
            Dim dr As Data.DataRow
            Dim arrStr As String() = Nothing
            Dim dtt As New DataTable
            Dim col0 As DataColumn
            Dim col1 As DataColumn
            Dim col2 As DataColumn
            Dim col3 As DataColumn
            Dim col4 As DataColumn
            Dim col5 As DataColumn
            Dim col6 As DataColumn
            Dim col7 As DataColumn
            Dim col8 As DataColumn
            Dim col9 As DataColumn
            Dim dtr As DataRow
            dtt.Clear()
            ' The report must bind to these exact column names, including the spelling FEILD5.
            col0 = New DataColumn("FIELD1", Type.GetType("System.String"))
            col1 = New DataColumn("FIELD2", Type.GetType("System.String"))
            col2 = New DataColumn("FIELD3", Type.GetType("System.String"))
            col3 = New DataColumn("FIELD4", Type.GetType("System.String"))
            col4 = New DataColumn("FEILD5", Type.GetType("System.String"))
            col5 = New DataColumn("FIELD6", Type.GetType("System.String"))
            col6 = New DataColumn("FIELD7", Type.GetType("System.String"))
            col7 = New DataColumn("FIELD8", Type.GetType("System.String"))
            col8 = New DataColumn("FIELD9", Type.GetType("System.String"))
            col9 = New DataColumn("FIELD10", Type.GetType("System.String"))
            dtt.Columns.Add(col0)
            dtt.Columns.Add(col1)
            dtt.Columns.Add(col2)
            dtt.Columns.Add(col3)
            dtt.Columns.Add(col4)
            dtt.Columns.Add(col5)
            dtt.Columns.Add(col6)
            dtt.Columns.Add(col7)
            dtt.Columns.Add(col8)
            dtt.Columns.Add(col9)
            Dim strForm As String = ""
            Dim strTime As String = ""
            Try
                For i = 0 To dsLabel.Tables(0).Rows.Count - 1
                    dr = dsLabel.Tables(0).Rows(i)
                    ' dsRpt is emptied on every pass while dtt keeps growing, so after the loop
                    ' dsRpt holds a single table with one row per drug.
                    dsRpt.Tables.Clear()
                    dtr = dtt.NewRow()
                    dtr("FIELD1") = ModVariable.vHname
                    ' DATE_SERV is yyyyMMdd and has 543 added to its year before parsing; for
                    ' example, "20240315" becomes "25670315" and is parsed with the current
                    ' culture. TIME_SERV is HHmmss, so "143005" prints as 14:30:05.
                    dtr("FIELD2") = (Date.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yy") & " เวลา : " & dr("TIME_SERV").ToString.Substring(0, 2) & ":" & dr("TIME_SERV").ToString.Substring(2, 2) & ":" & dr("TIME_SERV").ToString.Substring(4, 2)
                    ' Lines are numbered from 1 in query order.
                    dtr("FIELD4") = (i + 1) & "   " & dr("DNAME")
                    dtr("FEILD5") = dr("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT"))
                    dtr("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE2(dr("DRUG_DOSE"))
                    If strAPP <> "" Then
                        dtr("FIELD3") = "วันนัดครั้งต่อไป: " & (Date.ParseExact((CDbl(strAPP.ToString.Substring(0, 4)) + 543) & strAPP.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yy")
                    Else
                        dtr("FIELD3") = "วันนัดครั้งต่อไป: "
                    End If
                    dtr("FIELD7") = Me.txtName.Text & " " & Me.txtLName.Text & " (" & Me.txtPID.Text & ")"
                    ' Only the first primary diagnosis (DIAGTYPE '1') is used. If the visit has
                    ' none, Rows(0) throws, and the Catch shows Error002 without adding the table
                    ' to dsRpt.
                    dtr("FIELD8") = "ผู้ให้บริการ: " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsICD10.Tables(0).Rows(0)("PROVIDER"))
                    ' Descriptions longer than 20 characters are cut to their first 20 characters.
                    If dsICD10.Tables(0).Rows(0)("DESC_THAI").ToString.Length > 20 Then
                        dtr("FIELD9") = "Dx: (" & dsICD10.Tables(0).Rows(0)("DIAGCODE") & ") " & dsICD10.Tables(0).Rows(0)("DESC_THAI").ToString.Substring(0, 20)
                    Else
                        dtr("FIELD9") = "Dx: (" & dsICD10.Tables(0).Rows(0)("DIAGCODE") & ") " & dsICD10.Tables(0).Rows(0)("DESC_THAI").ToString
                    End If
                    dtt.Rows.Add(dtr)

                Next
                dsRpt.Tables.Add(dtt)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Sub skips the reset of gICD2 below.
                Exit Sub
            End Try
        End If
        ' gICD2 is cleared after a successful fill and also when there were no label rows.
        ModVariable.gICD2 = ""
    End Sub

    Private Sub Export(ByVal report As LocalReport)
        ' The page size and margins, in centimetres, come from the ModVariable print settings; the
        ' EMF output lets each page load as a Metafile.
        Dim deviceInfo As String = "<DeviceInfo><OutputFormat>EMF</OutputFormat><PageWidth>" & ModVariable.Width1 & "cm</PageWidth><PageHeight>" & ModVariable.Height1 & "cm</PageHeight><MarginTop>" & ModVariable.MarginTop1 & "cm</MarginTop><MarginLeft>" & ModVariable.MarginLeft1 & "cm</MarginLeft><MarginRight>" & ModVariable.MarginRight1 & "cm</MarginRight><MarginBottom>" & ModVariable.MarginBottom1 & "cm</MarginBottom></DeviceInfo>"
        ' A fresh list on each call drops any streams from an earlier render.
        m_streams = New List(Of System.IO.Stream)()
        Dim warnings As Warning() = Nothing
        ' Render calls CreateStream for each page it produces, so m_streams ends up holding the
        ' pages in order.
        report.Render("Image", deviceInfo, _
                      AddressOf CreateStream, _
                      warnings)
        ' Each stream is rewound so that the Metafile in PrintPage reads it from the start.
        For Each strm As Stream In m_streams
            strm.Position = 0
        Next
    End Sub

    Private Sub Print()
        ' Print depends on Export having filled m_streams first.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            ' The cursor is reset before printing, and PrintPage is called once per page starting
            ' from stream 0.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = ModVariable.Print1
            printDoc.Print()
        End If
    End Sub

    Private Function CreateStream(ByVal name As String, _
                                  ByVal fileNameExtension As String, _
                                  ByVal encoding As Encoding, _
                                  ByVal mimeType As String, _
                                  ByVal willSeek As Boolean) As Stream
        ' The name, extension, encoding and MIME arguments are ignored; each page becomes an
        ' in-memory stream that stays in m_streams.
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))
        ' Adjust rectangular area with printer margins.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)
        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With three streams, the third call moves the index to 3, which sets HasMorePages to
        ' False and ends the job.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    Private Sub SelectNextSEQ()
        ' The masked date is typed with a Buddhist Era year, and subtracting 543 turns it back
        ' into the stored year; for example, 2567/03/15 becomes "20240315".
        Dim strVisitDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        strVisitDate = (CDbl(strVisitDate.ToString.Substring(0, 4)) - 543) & strVisitDate.ToString.Substring(4, 4)
        ' The LEFT JOIN together with IFNULL(C.SEQ,'') = '' keeps only drug visits that have no
        ' n_drug_room row, and ORDER BY SEQ with LIMIT 1 picks the lowest pending one.
        Dim dsSeq As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B", " m_drug_opd A LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ)", " WHERE DATE_SERV = '" & strVisitDate & "' AND A.STATUS_AF <> '8' AND IFNULL(C.SEQ,'') = ''  GROUP BY PID ORDER BY A.SEQ LIMIT 1 ")
        If dsSeq.Tables(0).Rows.Count > 0 Then
            ' tmpSEQ and tmpPID are set before the loaders below run.
            tmpSEQ = dsSeq.Tables(0).Rows(0)("SEQ")
            tmpPID = dsSeq.Tables(0).Rows(0)("PID")
            ShowData()
            SearchData()
            SearchDrug()
            DrugAllergySearch()
            searchWeight()
            DrugRemarkShow()
        Else
            ' When no visit is pending, saving and label printing are switched off.
            cmdSave.Enabled = False
            cmdPrintDrug.Enabled = False
        End If

    End Sub
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView2.Click
        cmdDrugDel.Enabled = True
        cmdDrugAdd.Enabled = True
        Dim strRemark As String = ""
        ' If several rows are selected, the last one overwrites the fields.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim itemx As ListViewItem
            itemx = ListView2.SelectedItems(i)
            tmpDIDSTD = itemx.SubItems(0).Text
            ' The sub-item indexes must match ListView2's column layout: 12 is the lot, 2 the
            ' amount, 10 the unit cost, 16 the withdrawal number, 17 the row id, 14 the dose and
            ' 18 the remark.
            tmpLOT_NO = itemx.SubItems(12).Text
            lblLot_NO.Text = itemx.SubItems(12).Text
            tmpAMOUNT = itemx.SubItems(2).Text
            tmpDAMOUNT = itemx.SubItems(2).Text
            txtDrugAMOUNT.Text = itemx.SubItems(2).Text
            ' The price is the unit cost times the amount, so 12.5 × 4 shows as "50.00"; CDbl
            ' throws if either text is not numeric.
            lblDrugPrice.Text = (CDbl(itemx.SubItems(10).Text) * CDbl(txtDrugAMOUNT.Text)).ToString("0.00")
            tmpDRUGCOST = CDbl(itemx.SubItems(10).Text)
            tmpWITHDRAW_NO = itemx.SubItems(16).Text
            tmpDROWID = itemx.SubItems(17).Text
            txtDNAME.Text = itemx.SubItems(1).Text
            txtDrugPAY.Text = itemx.SubItems(4).Text
            tmpDrugDose = itemx.SubItems(14).Text
            strRemark = itemx.SubItems(18).Text

        Next
        ' An empty lot number marks the line as not yet stocked, so tmpUpdate is set False and
        ' drugs whose names start with the entered name are offered for choice.
        If tmpLOT_NO = "" Then
            tmpUpdate = False
            ' Backslashes and single quotes are doubled so that the name stays inside the LIKE
            ' string literal.
            Dim dsDrugAPD5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & txtDNAME.Text.Replace("\", "\\").Replace("'", "''") & "%' AND B.STATUS = '1'  ORDER BY DNAME")
            If dsDrugAPD5.Tables(0).Rows.Count > 0 Then
                ListView8.Visible = True
                DisplayDataRx(dsDrugAPD5)
                ListView8.Focus()
                ' The first match is preselected so that the keyboard can act on it at once.
                ListView8.Items(0).Selected = True
            Else
                ListView8.Items.Clear()
                ListView8.Visible = False
            End If
        Else
            ' A line that already has a lot is edited in place, so its dose list is loaded and the
            ' stored dose is selected when one is present.
            SearchDrugDose()
            If tmpDrugDose <> "" Then
                cboDrugDose.SelectedValue = tmpDrugDose
            End If
            tmpUpdate = True
        End If


        ' The drug name is locked once a line has been picked.
        txtDNAME.Enabled = False
    End Sub
End Class
