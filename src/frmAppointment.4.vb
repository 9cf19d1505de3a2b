' Manages the appointment entries of one visit: it lists them, loads a picked row into the edit
' controls, updates or soft-deletes it by ROWID, and prints appointment labels. DisplayData fills
' ListView1 with hidden columns (raw date, ROWID, raw diagnosis code), and ListView1_Click reads
' those columns back into the editor and sets tmpRowID. cmdSave_Click and cmdDelData_Click both
' write through that tmpRowID, then clear the editor and call ShowData to reload. Printing runs in
' order: PrintDrugLabel builds dsRpt, then either a preview dialog shows it, or Export renders EMF
' pages into m_streams and Print sends them to the printer through PrintPage.
Imports System.Data.SqlTypes
Imports System.IO
Imports System.Data
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Text
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form

    '####################################################################
    '#############################################################

    Private Sub DisplayData(ByVal ds As DataSet)
        ' The wait cursor is reset only when the loop finishes without error.
        Cursor.Current = Cursors.WaitCursor

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim i As Integer
            Dim row As DataRow
            Dim item As ListViewItem
            Dim strMonth As String
            ' Each row gives one item with nine columns: index 0 is the type code, 1 the display
            ' date, 2 the type with its name, 3 the diagnosis with its ICD-10 name, 4 the provider
            ' name, 5 REMARK, 6 the raw APDATE, 7 ROWID and 8 the raw APDIAG. ListView1_Click
            ' reads indices 0 and 5 to 8 by position.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                strMonth = ""
                If Not IsDBNull(row("APTYPE")) Then
                    item = ListView1.Items.Add(row.Item("APTYPE"))
                Else
                    item = ListView1.Items.Add("-")
                End If
                If row.Item("APDATE") <> "" Then
                    ' APDATE must hold at least eight characters, yyyyMMdd. The year gets 543
                    ' added before parsing with the current culture. For example, "20240315"
                    ' becomes "2567" & "0315", which is "25670315".
                    item.SubItems.Add(DateTime.ParseExact(CDbl(row.Item("APDATE").ToString.Substring(0, 4)) + 543 & row.Item("APDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(row("APTYPE")) Then
                    item.SubItems.Add(row.Item("APTYPE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(row.Item("APTYPE")))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("APDIAG")) Then
                    item.SubItems.Add(row.Item("APDIAG") & " " & ClsBusiness.Lc_Business.SELECT_NAME_ICD10(row.Item("APDIAG"), "1"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("REMARK")) Then
                    item.SubItems.Add(row.Item("REMARK"))
                Else
                    ' A missing remark is stored as "0" here. ListView1_Click only sets the combo
                    ' when this column is non-empty, so "0" is still passed to cboRemark.
                    item.SubItems.Add("0")
                End If
                If row.Item("APDATE") <> "" Then
                    item.SubItems.Add(row.Item("APDATE"))
                Else
                    item.SubItems.Add("")
                End If
                item.SubItems.Add(row.Item("ROWID"))
                If row.Item("APDIAG") <> "" Then
                    item.SubItems.Add(row.Item("APDIAG"))
                Else
                    item.SubItems.Add("")
                End If
                ' Items at even indexes get an ivory background, so rows alternate in color.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Only the selected item is copied into the editor. Its ROWID goes into tmpRowID, which
        ' the save and delete handlers use as their target.
        For Each itm As ListViewItem In ListView1.SelectedItems
            tmpAPTYPE = itm.SubItems(0).Text
            ' The same +543 shift as in DisplayData is applied to the raw date in column 6, and
            ' the result is shown as dd/MM/yyyy in the masked date box.
            txtDATE_SERV.Text = DateTime.ParseExact(CDbl(itm.SubItems(6).Text.Substring(0, 4)) + 543 & itm.SubItems(6).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtAPTYPE.Text = tmpAPTYPE
            lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
            txtPDx.Text = itm.SubItems(8).Text
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
            If itm.SubItems(5).Text <> "" Then cboRemark.SelectedValue = itm.SubItems(5).Text

            tmpRowID = itm.SubItems(7).Text
        Next
        ' Once a row is loaded, only update and delete are enabled; adding stays off until the
        ' editor is cleared.
        cmdAddData.Enabled = False
        cmdDelData.Enabled = True
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdDelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelData.Click
        ' The server time string is split into a four-digit year, which has 543 subtracted, and
        ' the next ten characters. For example, "25670315143000" gives "2024" & "0315143000". The
        ' string must therefore have at least 14 characters.
        Dim vdatetime As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Deletion is soft: STATUS_AF is set to '8', and the queries in this file filter out rows
        ' with that status.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", " STATUS_AF = '8', D_UPDATE = '" & vdatetime & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpRowID) & "' ")

        txtDATE_SERV.Text = ""
        txtAPTYPE.Text = ""
        lblAPTYPE.Text = ""
        txtPDx.Text = ""
        txtPDxDesc.Text = ""
        ' Index 0 requires cboRemark to have at least one option, which SearchDrugDose provides
        ' only when active remarks exist.
        cboRemark.SelectedIndex = 0

        cmdDelData.Enabled = False
        cmdSave.Enabled = False
        cmdAddData.Enabled = True
        ' The provider resets to the default held in sPROVIDER so that the next entry starts from
        ' it.
        txtPROVIDER.Text = sPROVIDER
        cboPROVIDER.SelectedValue = sPROVIDER

        ShowData()
    End Sub

    Private Sub txtPDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyDown
        ' The down arrow moves focus into ListView5 and selects its first item, so the list can be
        ' browsed from the keyboard.
        If e.KeyCode = Keys.Down Then
            ListView5.Focus()
            If ListView5.Items.Count > 0 Then ListView5.Items(0).Selected = True
        End If
    End Sub

    Private Sub SearchDrugDose()
        Dim dsDRUGDOSE As DataSet
        ' Only remark options whose STATUS_AF is not '8' are loaded, sorted by their text.
        dsDRUGDOSE = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATA_TEXT", "at_ap_remark", " WHERE STATUS_AF <> '8' ORDER BY DATA_TEXT")
        If dsDRUGDOSE.Tables(0).Rows.Count > 0 Then
            With cboRemark
                .DataSource = dsDRUGDOSE.Tables(0)
                .DisplayMember = "DATA_TEXT"
                ' The combo displays DATA_TEXT but its SelectedValue is ROWID. That ROWID is what
                ' cmdSave_Click writes into REMARK and what ListView1_Click sets back.
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no active remarks, the combo is unbound and has no items.
            cboRemark.DataSource = Nothing
        End If
    End Sub
    Private Sub cmdDrugDoseEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        Dim frmAppointRemark As New frmAppointRemark
        frmAppointRemark.ShowDialog()
        ' The combo is reloaded after the editor dialog closes, so added or removed remarks show
        ' at once.
        SearchDrugDose()
    End Sub

    Private Sub PrintDrugLabel()
        Dim ds As DataSet
        ' Reads every active appointment of the current visit sSEQ together with the patient's
        ' name fields from m_person.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,APDATE,APTYPE,IFNULL(REMARK,'') AS REMARK,PROVIDER", " m_appointment  A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.SEQ = '" & SqlText(sSEQ) & "' AND A.STATUS_AF <> '8' ")
        ' dsRpt is replaced only when at least one row is found.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strDRUG() As String = Nothing
            Dim TblRpt As New DataTable
            TblRpt.Clear()
            Dim FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            ' This column is spelled FEILD5 and no value is ever written to it.
            Dim FEILD5 As New DataColumn("FEILD5", Type.GetType("System.String"))
            Dim FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))

            TblRpt.Columns.Add(FIELD1)
            TblRpt.Columns.Add(FIELD2)
            TblRpt.Columns.Add(FIELD3)
            TblRpt.Columns.Add(FIELD4)
            TblRpt.Columns.Add(FEILD5)
            TblRpt.Columns.Add(FIELD6)
            TblRpt.Columns.Add(FIELD7)
            TblRpt.Columns.Add(FIELD8)
            TblRpt.Columns.Add(FIELD9)
            TblRpt.Columns.Add(FIELD10)

            Dim vLABNAME As String = ""
            Dim vLABNAME2 As String = ""
            Try
                Dim LABNAME As String = ""
                Dim LABNAME2 As String = ""
                Dim row1 As DataRow
                Dim nrow As DataRow

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    row1 = ds.Tables(0).Rows(i)
                    ' dsRpt is emptied on each pass. The label table is added once, after the
                    ' loop, so dsRpt ends up holding exactly that one table at index 0.
                    dsRpt.Tables.Clear()
                    nrow = TblRpt.NewRow()
                    ' FIELD1 is the facility name with its short prefix expanded to the long form.
                    nrow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' NAME and LNAME are stored encoded and go through ModEnCrypt.Decode before
                    ' they are joined with the title and the PID.
                    nrow("FIELD2") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(i)("PRENAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")) & " (" & ds.Tables(0).Rows(i)("PID") & ")"
                    nrow("FIELD7") = "วันที่นัด " & DateTime.ParseExact(CDbl(ds.Tables(0).Rows(i)("APDATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                    nrow("FIELD6") = "นัดมาเพื่อ : " & ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(ds.Tables(0).Rows(i)("APTYPE"))
                    nrow("FIELD8") = "คำแนะนำ : " & ClsBusiness.Lc_Business.SELECT_NAME_APTYPE_REMARK(ds.Tables(0).Rows(i)("REMARK"))
                    nrow("FIELD9") = "โทรศัพท์ :" & vTEL
                    nrow("FIELD3") = "ผู้นัด : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds.Tables(0).Rows(i)("PROVIDER"))
                    ' FIELD10 is a file path to the logo. The report can show it only because the
                    ' print paths set EnableExternalImages.
                    nrow("FIELD10") = Application.StartupPath & "\Reports\logo.png"
                    TblRpt.Rows.Add(nrow)
                Next i

                dsRpt.Tables.Add(TblRpt)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

        End If
    End Sub
    Private Sub cmdPrintDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintDrug.Click
        PrintDrugLabel()
        Dim frmReportView As New frmReportView

        ' When PrintView1 is "1", the label opens in a preview dialog. Any other value renders the
        ' label and prints it at once, with no preview.
        If PrintView1 = "1" Then
            Dim xid = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

            frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAppointLabel.rdlc"
            frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

            frmReportView.ReportViewer1.LocalReport.EnableExternalImages = True

            CurrentReportDataSource.Name = "DataSet10F"                        ' Name of the report dataset in our .RDLC file
            CurrentReportDataSource.value = dsRpt.Tables(0)            ' Set the report data source to the label DataTable

            frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When ClsLicense.strForTest is "1", the report is set up but the dialog is never
            ' shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            Else
                frmReportView.ShowDialog()
            End If
        Else
            Dim Reports2 As New LocalReport
            Reports2.EnableExternalImages = True
            Reports2.ReportPath = Application.StartupPath & "\Reports\rptAppointLabel.rdlc"
            Reports2.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            ' Export must run before Print, because Print reads the page streams that Export
            ' fills.
            Export(Reports2)
            Print()
        End If

    End Sub
    '########################################################
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream
        ' The report renderer calls this once per page. Each MemoryStream is kept in m_streams in
        ' page order, so PrintPage can index the pages.
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub Export(ByVal report As LocalReport)
        ' Page size and margins come from Width1, Height1 and the Margin*1 values, all in
        ' centimetres. The format is EMF, so each page can be loaded as a Metafile.
        Dim deviceInfo As String = "<DeviceInfo>" + "<OutputFormat>EMF</OutputFormat>" + "<PageWidth>" & Width1 & "cm</PageWidth>" + "<PageHeight>" & Height1 & "cm</PageHeight>" + "<MarginTop>" & MarginTop1 & "cm</MarginTop>" + "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" + "<MarginRight>" & MarginRight1 & "cm</MarginRight>" + "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" + "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        ' A new list is created before each render so that pages from an earlier print are not
        ' printed again.
        m_streams = New List(Of Stream)()

        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        For Each stream As Stream In m_streams
            ' Each stream is rewound after rendering, because the renderer leaves it positioned at
            ' the end and Metafile reads from the current position.
            stream.Position = 0
        Next stream
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ' Each PrintPage event draws one page, taken from m_streams at m_currentPageIndex.
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))
        ' The rectangle is shifted by the printer's hard margins so that the image starts at the
        ' physical page corner instead of the printable area's corner.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)
        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With three streams, pages 0, 1 and 2 are drawn. After the third, the index is 3 and
        ' printing stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New PrintDocument
        ' The validity check runs on the default printer settings, before PrinterName is switched
        ' to Print1.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            ' The page index must be reset before Print starts, since PrintPage uses it as a
            ' shared cursor.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The masked date box has its placeholder and separator characters removed, so
        ' "01/02/2567" becomes "01022567". The value is handed to frmLabAppoint through sAPDATE
        ' and cleared once the dialog closes.
        sAPDATE = txtDATE_SERV.Text.Replace("_", "").Replace("/", "")
        Dim frmLabAppoint As New frmLabAppoint
        frmLabAppoint.ShowDialog()
        sAPDATE = ""
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The date counts as empty when nothing but mask characters is left after stripping.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันนัดหมายบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtAPTYPE.Text = "" Then
            MessageBox.Show("กรุณากำหนดกิจกรรมการนัดหมายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPDx.Select()
            Exit Sub
        End If
        ' The save is blocked when any ListView5 item's text equals the entered appointment type.
        For i = 0 To ListView5.Items.Count - 1
            If ListView5.Items(i).Text = txtAPTYPE.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAPTYPE.SelectAll()
                Exit Sub
            End If
        Next

        ' The string is converted to a Date using the current culture, then reformatted as
        ' yyyyMMdd with 543 taken off the year.
        Dim dbDATE_DISCHARGE As Date = txtDATE_SERV.Text
        Dim inputDate As String = dbDATE_DISCHARGE.ToString("yyyyMMdd")

        inputDate = CDbl(inputDate.ToString.Substring(0, 4)) - 543 & inputDate.ToString.Substring(4, 4)
        Dim vAPDATE As String = inputDate

        Dim vdatetime As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Try
            ' The update writes type, diagnosis, remark ROWID, update time and status '2' to the
            ' row loaded in ListView1_Click. If it throws, the success message is skipped, but the
            ' editor is still cleared and the list reloaded below.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", "APTYPE = '" & MySqlHelper.EscapeString(txtAPTYPE.Text) & "', APDIAG = '" & MySqlHelper.EscapeString(txtPDx.Text) & "', REMARK = '" & SqlText(cboRemark.SelectedValue) & "',D_UPDATE = '" & vdatetime & "', STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpRowID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
        txtDATE_SERV.Text = ""
        txtAPTYPE.Text = ""
        lblAPTYPE.Text = ""
        txtPDx.Text = ""
        txtPDxDesc.Text = ""
        cboRemark.SelectedIndex = 0

        cmdDelData.Enabled = False
        cmdSave.Enabled = False
        cmdAddData.Enabled = True
        txtPROVIDER.Text = sPROVIDER
        ' The provider combo is set from the text box, which was just reset to sPROVIDER.
        cboPROVIDER.SelectedValue = txtPROVIDER.Text
        ShowData()
    End Sub


    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Only Enter triggers the check. A valid code selects the same provider in
                    ' cboPROVIDER; an invalid one shows a message and selects the text for
                    ' retyping. Any exception is ignored.
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
