' Builds drug-label report rows for the current visit and sends them either to a preview window or
' straight to a printer. cmdPrintDrug_Click and PrintDrugAll join the IDs of the checked ListView2
' items into a comma-separated list in gICD2, call a label builder that fills dsRpt, and bind
' dsRpt.Tables(0) to an RDLC layout under the data source name DataSet10F. tmpNationPrint, set
' while single labels are built, chooses between Thai-text and translated label content and also
' picks the layout file. On the direct-print path Export runs before the print routine, which
' refuses to start when m_streams is empty.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Drawing.Printing
Imports System.Globalization
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsLicense

Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound data source object that both preview paths reuse: its Name and value are
    ''' overwritten on each call before it is added to the viewer.
    ''' </summary>
    Private CurrentReportDataSource As Object
    ''' <summary>
    ''' Holds the label table built by PrintDrugLabel; callers always bind Tables(0).
    ''' </summary>
    Private dsRpt As DataSet
    ''' <summary>
    ''' Page counter shared with the print-page handler; Print_3 resets it to 0 before each run.
    ''' </summary>
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)
    ''' <summary>
    ''' "0" selects Thai-text labels and rptDrugLabel, "1" selects translated labels;
    ''' cmdPrintDrug_Click resets it to empty before each run.
    ''' </summary>
    Private tmpNationPrint As String

    Private Sub PrintDrugLabel(ByVal strDID As String)
        Dim tmpNation As String = ""
        Dim rs2 As DataSet
        Dim date_format As Date

        ' Grouping by SEQ and DIDSTD gives one row, and so one label, per drug with AMOUNT summed:
        ' two order lines of 10 and 20 of the same drug print as a single label of 30.
        Dim SQLSelect As String = "SEQ,A.DIDSTD,SUM(A.AMOUNT) AS AMOUNT,A.DATE_SERV,A.UNIT,B.DIDSTD,DRUG_CODE,B.DNAME,IFNULL(B.USED,'') AS DNAME_TH,IFNULL(B.INDICATION,'') AS INDICATION,IFNULL(B.WARNING,'') AS WARNING,IFNULL(A.DRUG_DOSE,'') AS DRUG_DOSE,IFNULL(A.LOT_NO,'') AS LOT_NO"
        Dim SqlFrom As String = " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)"
        ' strDID is placed directly inside IN(...), so it must already be a comma-separated list
        ' such as the one built from ListView2.
        Dim SqlW As String = " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' AND A.DIDSTD IN(" & strDID & ") GROUP BY SEQ,A.DIDSTD "
        Dim rs As DataSet = Lc_Business.SELECT_TABLE(SQLSelect, SqlFrom, SqlW)
        ' The nation lookup runs only when vLabelNation is "1" and the person row exists;
        ' otherwise tmpNationPrint keeps the empty value the click handler gave it, and every
        ' label branch below takes its non-"1" side.
        If vLabelNation = "1" Then
            rs2 = Lc_Business.SELECT_TABLE("NATION", " m_person ", " WHERE PID = '" & txtPID.Text & "' ")
            If rs2.Tables(0).Rows.Count > 0 Then
                tmpNation = rs2.Tables(0).Rows(0)("NATION")
                If tmpNation = "099" Then
                    tmpNationPrint = ("0")
                Else
                    tmpNationPrint = ("1")
                End If
            End If
        End If

        Dim FEILD1, FEILD2, FEILD3, FEILD4, FEILD5, FEILD6, FEILD7, FEILD8, FEILD9, FEILD10 As DataColumn
        Dim dr As DataRow

        ' When the query returns no rows, dsRpt is left as it was and no table is added.
        If rs.Tables(0).Rows.Count > 0 Then

            Dim dt As New DataTable

            dt.Clear()
            FEILD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
            FEILD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
            FEILD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
            FEILD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
            ' This column is named FEILD5, and every write to it uses that same spelling; renaming
            ' one without the other throws at run time.
            FEILD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
            FEILD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
            FEILD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
            FEILD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
            FEILD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
            FEILD10 = New DataColumn("FIELD10", Type.GetType("System.String"))

            dt.Columns.Add(FEILD1)
            dt.Columns.Add(FEILD2)
            dt.Columns.Add(FEILD3)
            dt.Columns.Add(FEILD4)
            dt.Columns.Add(FEILD5)
            dt.Columns.Add(FEILD6)
            dt.Columns.Add(FEILD7)
            dt.Columns.Add(FEILD8)
            dt.Columns.Add(FEILD9)
            dt.Columns.Add(FEILD10)

            Try
                For i As Integer = 0 To rs.Tables(0).Rows.Count - 1
                    dr = rs.Tables(0).Rows(i)
                    ' Clearing on every pass means that after the loop dsRpt contains only dt,
                    ' which is added once at the end.
                    dsRpt.Tables.Clear()
                    Dim dr2 As DataRow = dt.NewRow()
                    dr2("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    If tmpNationPrint = "1" Then
                        ' DATE_SERV is read as yyyyMMdd text, so "20240315" prints as
                        ' "15/03/2024"; a value shorter than 8 characters throws and ends in the
                        ' Error002 message.
                        dr2("FIELD2") = dr("DATE_SERV").ToString.Substring(6, 2) & "/" & dr("DATE_SERV").ToString.Substring(4, 2) & "/" & dr("DATE_SERV").ToString.Substring(0, 4)

                    Else
                        ' The "+" turns the four-digit year into a number before adding 543, so
                        ' "20240315" becomes "25670315", which is parsed as yyyyMMdd and printed
                        ' in the current culture as "d MMM yy".
                        date_format = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                        dr2("FIELD2") = date_format.ToString("d MMM yy")

                    End If
                    If tmpNationPrint = "1" Then
                        dr2("FIELD4") = dr("DNAME")
                        dr2("FEILD5") = dr("AMOUNT") & " " & Lc_Business.SELECT_NAME_LABEl_nation_UNIT(tmpNation, Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                        dr2("FIELD6") = Lc_Business.SELECT_NAME_LABEl_nation(tmpNation, "2") & Lc_Business.SELECT_NAME_LABEl_nation2(tmpNation, dr("INDICATION"))

                    Else
                        ' The Thai name (USED, defaulted to '' in the query) is preferred; DNAME
                        ' is used only when it is empty.
                        If dr("DNAME_TH") <> "" Then
                            dr2("FIELD4") = "ยา " & dr("DNAME_TH")
                        Else
                            dr2("FIELD4") = "ยา " & dr("DNAME")
                        End If
                        dr2("FEILD5") = dr("AMOUNT") & " " & Lc_Business.SELECT_NAME_UNIT(dr("UNIT"))
                        dr2("FIELD6") = "สรรพคุณ: " & dr("INDICATION")
                    End If

                    If vTEL <> "" Then
                        dr2("FIELD3") = "โทร " & vTEL
                    Else
                        dr2("FIELD3") = ""
                    End If
                    If tmpNationPrint = "1" Then
                        ' Each Replace runs over the whole first-name text in this order, so a
                        ' matching sequence anywhere in it is replaced, not only a leading title.
                        dr2("FIELD7") = txtName.Text.Replace("ด.ช.", "Mr.").Replace("นาย", "Mr.").Replace("นาง", "Mrs.").Replace("น.ส.", "Miss ").Replace("ด.ญ.", "Miss ") & " " & txtLName.Text & "(" & txtPID.Text & ")"
                    Else
                        dr2("FIELD7") = txtName.Text & " " & txtLName.Text & "(" & txtPID.Text & ")"
                    End If

                    If tmpNationPrint = "1" Then
                        If Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")) = "" Then
                            dr2("FIELD8") = Lc_Business.SELECT_NAME_LABEl_nation(tmpNation, "3") & "  " & Lc_Business.SELECT_NAME_LABEl_nation2(tmpNation, Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")))
                        Else
                            dr2("FIELD8") = Lc_Business.SELECT_NAME_LABEl_nation(tmpNation, "3") & "  " & Lc_Business.SELECT_NAME_LABEl_nation2(tmpNation, Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")))
                        End If
                    Else
                        ' An empty expiry result gives a dose-only line; otherwise the expiry date
                        ' gets the same 543-year shift as the service date and is added on a new
                        ' line with the lot number.
                        If Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")) = "" Then
                            dr2("FIELD8") = "วิธีใช้: " & Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE"))
                        Else
                            date_format = Date.ParseExact((Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(0, 4) + 543) & Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                            dr2("FIELD8") = "วิธีใช้: " & Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")) & vbCrLf.ToString & "ยาหมดอายุ: " & date_format.ToString("d MMM yy") & " (" & dr("LOT_NO") & ")"

                        End If
                    End If
                    If tmpNationPrint = "1" Then
                        ' Substring(6, 2) needs at least 8 characters, so on this branch an empty
                        ' expiry value throws, is caught below, and stops the whole label run.
                        dr2("FIELD9") = Lc_Business.SELECT_NAME_LABEl_nation(tmpNation, "4") & "  " & Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(6, 2) & "/" & Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(4, 2) & "/" & Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(0, 4) & " (" & dr("LOT_NO") & ")" & vbCrLf.ToString & Lc_Business.SELECT_NAME_LABEl_nation(tmpNation, "5") & Lc_Business.SELECT_NAME_LABEl_nation2(tmpNation, dr("WARNING"))
                    Else
                        dr2("FIELD9") = "คำเตือน: " & dr("WARNING")
                    End If
                    ' The logo is loaded from a file path, which is why every caller sets
                    ' EnableExternalImages to True.
                    dr2("FIELD10") = Application.StartupPath & "\Reports\logo.png"
                    dt.Rows.Add(dr2)
                Next
                dsRpt.Tables.Add(dt)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If
        ' The ID list is cleared only here, after a normal finish; the Catch block returns before
        ' reaching this line.
        gICD2 = ""
    End Sub

    Private Sub cmdPrintDrug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintDrug.Click
        ' Copies the visit sequence into sSEQ, the value PrintDrugLabel's query filters on.
        sSEQ = tmpSEQ
        tmpNationPrint = ""
        Dim tmp_did As String = ""
        ' Checked items are joined in list order; for checked IDs 12 and 15 gICD2 becomes "12,15".
        For Each ItemX_S As ListViewItem In ListView2.Items
            If ItemX_S.Checked = True Then
                tmp_did = ItemX_S.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = tmp_did
                Else
                    gICD2 = gICD2 & "," & tmp_did
                End If
            End If
        Next

        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
            Exit Sub
        End If
        PrintDrugLabel(gICD2)
        Try
            Dim _ReportView As New frmReportView
            ' PrintView1 "1" shows a modal preview; any other value renders without a viewer and
            ' prints directly.
            If PrintView1 = "1" Then

                Dim ReportParameter1 As New ReportParameter("RateId")
                ' dDrugLabel "1" overrides the nation choice; otherwise only "0" selects
                ' rptDrugLabel, and both "1" and an empty value select rptDrugLabelNation.
                If dDrugLabel = "1" Then
                    _ReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel2.rdlc"
                Else
                    If tmpNationPrint = "0" Then
                        _ReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabel.rdlc"
                    Else
                        _ReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugLabelNation.rdlc"
                    End If
                End If
                _ReportView.ReportViewer1.LocalReport.DataSources.Clear()

                _ReportView.ReportViewer1.LocalReport.EnableExternalImages = True
                ' The name DataSet10F must match the dataset name declared in the RDLC file, or
                ' the report cannot bind its data.
                CurrentReportDataSource.Name = "DataSet10F"
                CurrentReportDataSource.value = dsRpt.Tables(0)
                _ReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
                ' When strForTest is "1" the method returns after binding, without showing the
                ' preview.
                If strForTest = "1" Then Exit Sub
                _ReportView.ShowDialog()
            Else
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
                ' Export must run first so that the print routine has streams to send.
                Print()
            End If

        Catch ex As Exception
            ' Any failure in rendering or printing ends here with one general message, so the
            ' underlying exception text is not shown.
            MessageBox.Show("ไม่สามารถพิมพ์ได้ โปรดตรวจสอบวิธีใช้ หรือ LOT ยา หรือสายต่อเครื่องพิมพ์ หรือ Driver เครื่องพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same checked-item list and empty-list check as the click handler but always renders
    ''' rptDrugAll; it does not reset sSEQ or tmpNationPrint and has no Try block, so exceptions
    ''' from Print_3 reach its caller.
    ''' </summary>
    Private Sub PrintDrugAll()
        Dim tmp_did As String = ""
        For Each ItemX_S As ListViewItem In ListView2.Items
            If ItemX_S.Checked = True Then
                tmp_did = ItemX_S.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = tmp_did
                Else
                    gICD2 = gICD2 & "," & tmp_did
                End If
            End If
        Next

        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
            Exit Sub
        End If
        PrintDrugLabelAll(gICD2)
        Dim _ReportView As New frmReportView
        If PrintView1 = "1" Then

            Dim ReportParameter1 As New ReportParameter("RateId")
            _ReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAll.rdlc"
            _ReportView.ReportViewer1.LocalReport.DataSources.Clear()
            _ReportView.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            _ReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            If strForTest = "1" Then Exit Sub
            _ReportView.ShowDialog()
        Else
            Dim localReport As New LocalReport()
            localReport.EnableExternalImages = True
            localReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAll.rdlc"
            localReport.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(localReport)
            Print_3()
        End If
    End Sub

    ''' <summary>
    ''' Sends the rendered pages in m_streams to the printer named in Print1; it throws instead of
    ''' printing when there are no streams or when the default printer settings are not valid.
    ''' </summary>
    Private Sub Print_3()
        ' Variables
        Dim printDoc As PrintDocument

        ' Setup the report to print
        If (m_streams Is Nothing OrElse m_streams.Count = 0) Then
            Throw New Exception("Error: no stream to print.")
        End If
        printDoc = New PrintDocument()
        ' Validity is checked on the default printer, before PrinterName is switched to Print1.
        If (Not printDoc.PrinterSettings.IsValid) Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            ' The handler is attached to a new PrintDocument on every call, so each print run has
            ' exactly one PrintPage subscription.
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub

End Class
