' Builds and prints a one-page service slip for the selected person, and handles the form's dialog
' buttons and code-entry boxes. cmdPrintMoney_Click packs patient, vital-sign, insurance and
' provider text into a single-row table in dsRpt2, then either previews it in frmReportView or
' prints it directly. Direct printing needs calls in order: Export2 renders the report to EMF
' pages through the CreateStream callback, Print_2 starts the print job, and PrintPage draws one
' page per event. These methods share m_streams and m_currentPageIndex. The other handlers copy
' the current person's values into shared variables before opening a dialog, and clear most of
' them afterwards.
Imports DPUruNet
Imports Microsoft.Reporting.WinForms
Imports System
Imports System.Text
Imports System.IO
Imports System.IO.Stream
Imports System.Data.DataColumn
Imports System.Data.DataRow
Imports System.Data.DataTable
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Collections.Generic
Imports MySql.Data.MySqlClient
Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form



    Private Sub cmdPrintMoney_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintMoney.Click
        Dim t1 As System.Data.DataColumn
        Dim t2 As System.Data.DataColumn
        Dim t3 As System.Data.DataColumn
        Dim t4 As System.Data.DataColumn
        Dim t5 As System.Data.DataColumn
        Dim t6 As System.Data.DataColumn
        Dim t7 As System.Data.DataColumn
        Dim t8 As System.Data.DataColumn
        Dim t9 As System.Data.DataColumn
        Dim t10 As System.Data.DataColumn
        Dim t11 As System.Data.DataColumn
        Dim t12 As System.Data.DataColumn
        Dim t13 As System.Data.DataColumn
        Dim t14 As System.Data.DataColumn
        Dim T15 As System.Data.DataColumn


        Dim b As System.Data.DataRow
        Dim Tb1 As System.Data.DataTable

        Dim LocalTime As String
        Dim BUDJ As String
        ' Without a selected person there is nothing to print, so the handler stops before any
        ' lookups.
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        '1 จัด format วันที่
        LocalTime = ""
        Dim dDate As DateTime

        ' The year is the first four characters of qDATESERV plus 543. VB adds the string and the
        ' integer as numbers, so "2024" becomes 2567. That result is joined to the remaining MMdd,
        ' parsed with the current culture, and then formatted as day, short month and year.
        dDate = DateTime.ParseExact(CStr(qDATESERV.ToString.Substring(0, 4) + 543) + qDATESERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
        LocalTime = dDate.ToString("d MMM yyyy")

        '3 ยอดเงิน
        BUDJ = ""

        '-----------------------------

        Dim DRUG() As String = Nothing

        'Create a new DataTable.
        Tb1 = New DataTable()
        Tb1.Clear()

        'Create the typed columns in the DataTable.
        t1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        t2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        t3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        t4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        t5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        t6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        t7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        t8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        t9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        t10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        t11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        t12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        t13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        t14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        T15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        Tb1.Columns.Add(t1)
        Tb1.Columns.Add(t2)
        Tb1.Columns.Add(t3)
        Tb1.Columns.Add(t4)
        Tb1.Columns.Add(t5)
        Tb1.Columns.Add(t6)
        Tb1.Columns.Add(t7)
        Tb1.Columns.Add(t8)
        Tb1.Columns.Add(t9)
        Tb1.Columns.Add(t10)
        Tb1.Columns.Add(t11)
        Tb1.Columns.Add(t12)
        Tb1.Columns.Add(t13)
        Tb1.Columns.Add(t14)
        Tb1.Columns.Add(T15)

        Dim _symptom As String = "", _symptom_reason As String = ""
        '------------------------------------------------------


        Try
            ' Clearing dsRpt2 first makes the new table Tables(0), which both print paths read.
            dsRpt2.Tables.Clear()
            b = Tb1.NewRow
            ' Looks up the unit name by vHcode and replaces its abbreviation with the full wording
            ' before printing.
            b("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            b("FIELD3") = "เลขที่ทั่วไป (HN): " + tmpPID + "                      วันที่รับบริการ: " + LocalTime

            b("FIELD4") = "ชื่อ - สกุล: " + txtName.Text + " " + txtLName.Text + "            อายุ: " + txtAGE.Text + "          เลขที่บัตรประชาชน: " + tmpCID

            b("FIELD5") = "ที่อยู่: " + ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(tmpPID)

            ''''''''''' SYMPTOM '''''''''''''
            Dim SYMPTOM As String = ""


            SYMPTOM = txtCHIEFCOMP.Text

            ' The text boxes are joined as they stand, with no validation. An empty box prints as
            ' a blank between its label and unit.
            b("FIELD6") = "อาการสำคัญ: " + SYMPTOM + vbNewLine + "น้ำหนัก: " + txtWEIGHT.Text + " Kg" + "   ส่วนสูง: " + txtHEIGHT.Text + " cm" + "   อุณหภูมิ: " + txtBTEMP.Text + " C" + "   ชีพจร: " + txtPR.Text + " ครั้ง/นาที" + "   หายใจ: " + txtRR.Text + " ครั้ง/นาที" + "   ความดัน 1: " + txtSBP.Text + "/" + txtDBP.Text + " mmHg" + " ความดัน 2: " + txtSBP2.Text + "/" + txtDBP2.Text + " mmHg"

            ' The provider's name and position are looked up from the code in txtPROVIDER, so an
            ' unknown code prints whatever those lookups return.
            b("FIELD13") = "สิทธิการรักษา: " + lblINTYPE_NEW.Text + " : " + lblINTYPE_OLD.Text + "       เลขที่บัตร: " + lblINSID.Text + vbNewLine + "หน่วยบริการประจำ: " + lblMAIN.Text + "      หน่วยบริการปฐมภูมิ: " + lblSUB.Text + vbNewLine + vbNewLine + "ลายมือชื่อผู้รับบริการ......................................         " + "ผู้ให้บริการ " + ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) + " (" + ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) + ")"

            Tb1.Rows.Add(b)
            ' The table joins the data set only after the row is complete. Any failure above shows
            ' Error002 and prints nothing.
            dsRpt2.Tables.Add(Tb1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        'organize your data in the Data Table create report
        Try
            Dim ReportTask As New frmReportView
            '-- Receiption
            If PrintView2 = "1" Then

                Dim rParam1 = New ReportParameter("RateId")
                ' The report file is resolved relative to the executable's folder.
                ReportTask.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptServicePrint2.rdlc"



                ReportTask.ReportViewer1.LocalReport.DataSources.Clear()
                ' CurrentReportDataSource is a shared object that is renamed and refilled on every
                ' print. The name "DataSet20F" matches the one used in the direct-print branch.
                CurrentReportDataSource.Name = "DataSet20F"
                CurrentReportDataSource.value = dsRpt2.Tables(0)
                ReportTask.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

                ' In test mode the data source is prepared but the preview dialog is not shown.
                If ClsLicense.strForTest = "1" Then
                    Exit Sub
                End If

                ReportTask.ShowDialog()


            Else

                ' Without preview, the report is rendered off-screen and sent straight to the
                ' printer. An exception from Export2 or Print_2 ends the handler with no message,
                ' because the catch below is empty.
                Dim localReport As LocalReport = New LocalReport()
                localReport.ReportPath = Application.StartupPath + "\Reports\rptServicePrint2.rdlc"
                localReport.DataSources.Add(New ReportDataSource("DataSet20F", dsRpt2.Tables(0)))
                Export2(localReport)
                Print_2()

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Export2(ByVal report As LocalReport)
        Dim deviceInfo As String


        ' Page size and margins come from shared string settings read as centimetres. EMF output
        ' gives one metafile per page for PrintPage to draw.
        deviceInfo = "<DeviceInfo>" & _
            "<OutputFormat>EMF</OutputFormat>" & _
        "<PageWidth>" + Width2 + "cm</PageWidth>" & _
            "<PageHeight>" + Height2 + "cm</PageHeight>" & _
            "<MarginTop>" + MarginTop2 + "cm</MarginTop>" & _
            "<MarginLeft>" + MarginLeft2 + "cm</MarginLeft>" & _
            "<MarginRight>" + MarginRight2 + "cm</MarginRight>" & _
            "<MarginBottom>" + MarginBottom2 + "cm</MarginBottom>" & _
            "</DeviceInfo>"

        Dim warnings() As Warning = Nothing
        ' A fresh list replaces the streams from any earlier print. Render calls CreateStream once
        ' for each stream it needs.
        m_streams = New List(Of Stream)()
        report.Render("Image", deviceInfo, AddressOf _
           CreateStream, warnings)
        ' Rendering leaves each stream positioned at its end, so each one is rewound before
        ' Metafile reads it in PrintPage.
        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub
    Private Sub Print_2()
        ' Export2 must run first; otherwise there is nothing to print.
        If m_streams Is Nothing OrElse m_streams.Count = 0 _
           Then
            Throw New Exception("Error: no stream to print.")

        End If
        Dim printDoc As New PrintDocument()
        ' Validity is checked on the default printer settings. The target printer is then switched
        ' to the name in Print2.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf _
               PrintPage
            ' Resetting the index makes PrintPage start from the first rendered page on every job.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print2
            printDoc.Print()
        End If
    End Sub
    ''' <summary>
    ''' Render callback: each stream is kept in m_streams in creation order, and that order becomes
    ''' the print order.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal _
        fileNameExtension As String, ByVal encoding As Encoding, _
        ByVal mimeType As String, ByVal willSeek As Boolean) As Stream
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As _
        PrintPageEventArgs)
        ' Each PrintPage event draws the stream at m_currentPageIndex as a single page.
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))

        ' Shifting by the hard margins moves the image from the printable area back to the
        ' physical page edge. For example, with HardMarginX 5 the rectangle starts at
        ' PageBounds.Left minus 5.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - _
            CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - _
            CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, _
            ev.PageBounds.Height)

        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With two streams, after the first page the index is 1 and 1 < 2 requests another page.
        ' After the second page 2 < 2 is false and the job ends.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    Private Sub cmdLAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLAB.Click

        ' The lab queue dialog reads the person through these shared variables, so they must be
        ' set before ShowDialog.
        qSex = tmpSex
        qAge = tmpAge
        pPID = tmpPID
        vCID = tmpCID
        sName = Me.txtName.Text & " " & Me.txtLName.Text
        ' Here the year is used without the 543 shift and reformatted as dd/MM/yyyy.
        sDATE_SERV = DateTime.ParseExact(CStr(qDATESERV.ToString.Substring(0, 4) + qDATESERV.ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")


        Dim frmQueueLAB As New frmQueueLAB
        frmQueueLAB.ShowDialog()
        ' Once the dialog closes, the shared person fields are cleared so later dialogs do not
        ' reuse them.
        pPID = ""
        sName = ""
        sD_UPDATE = ""
        qSex = ""
        qAge = ""

        Dim SERV_DATE As String = qDATESERV
        ' The first four characters minus 543, followed by MMdd. For example, "25670115" becomes
        ' "20240115".
        SERV_DATE = (SERV_DATE.ToString.Substring(0, 4) - 543) & SERV_DATE.ToString.Substring(4, 4)
        ' Rows for this person and date whose SEQ still holds the placeholder 'XXXXX' receive the
        ' current qSEQ.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " SEQ = '" & qSEQ & "' ", "PID = '" & tmpPID & "' AND SEQ = 'XXXXX' AND  DATE_SERV = '" & SERV_DATE & "'")

        CheckPingPong()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' frmSeviceHx reads pPID while it is open; the value is cleared after it closes.
        pPID = tmpPID
        Dim frmSeviceHx As New frmSeviceHx
        frmSeviceHx.ShowDialog()
        pPID = ""
    End Sub

    Private Sub txtINSTYPE_NEW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Pressing Enter validates the code immediately instead of waiting for the box to
                ' lose focus.
                CheckCard()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_NEW_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        ' The chosen value is copied into the text box and validated the same way as typed input.
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub
    Private Sub CheckCard()
        ' In VB, comparing a String to Nothing is also true for "", so an empty box turns pink
        ' here.
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = Color.LightPink
        Else
            ' Mask underscores are stripped, so "___" counts as empty and turns pink. A valid code
            ' turns the box blue and selects the matching combo entry.
            If txtINSTYPE_NEW.Text.Replace("_", "") <> "" And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) = True Then
                txtINSTYPE_NEW.BackColor = Color.LightBlue
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            Else
                txtINSTYPE_NEW.BackColor = Color.LightPink
            End If
        End If
    End Sub
    Private Sub SearchAppoint()
        Dim SERV_DATE As String = qDATESERV
        SERV_DATE = (SERV_DATE.ToString.Substring(0, 4) - 543) & SERV_DATE.ToString.Substring(4, 4)

        ' Finds this person's appointments on the service date, using the date with 543 subtracted
        ' and skipping STATUS_AF '8'.
        Dim ds As System.Data.DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_appointment", " WHERE APDATE = '" & SERV_DATE & "' AND PID = '" & tmpPID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then

            ' Only the first matching row is used, and only if the user answers Yes. The chief
            ' complaint becomes that appointment type's name and the visit type is set to "2" in
            ' both controls.
            If MessageBox.Show("มีการนัดหมายวันนี้ คุณต้องการใช้ข้อมูลการนัดหมายหรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(ds.Tables(0).Rows(0).Item("APTYPE"))
                txtTYPEIN.Text = "2"
                cboTYPEIN.SelectedValue = "2"
                ' Moves the caret to the end of the text so further typing appends to the filled
                ' complaint.
                txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
            End If

        End If
    End Sub
    Private Sub cmdWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWarning.Click
        ' frmServiceMemo gets the person through pPID, which is cleared again after the dialog
        ' closes.
        pPID = tmpPID
        Dim frmServiceMemo As New frmServiceMemo
        frmServiceMemo.ShowDialog()
        pPID = ""
    End Sub

    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An invalid provider code keeps its text selected for retyping, and the combo is
                ' left unchanged.
                If CheckPROVIDER(txtPROVIDER.Text) = False Then
                    MessageBox.Show("กรุณากำหนดผู้ให้บริการให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROVIDER.SelectAll()
                    Exit Sub
                End If
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the combo's value back so the provider code box and the combo stay in sync.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
End Class
