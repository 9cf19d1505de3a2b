' Builds and prints drug labels for prepacked stock. Choosing a drug loads its lots, and choosing
' a lot fills the lot number, expiry and unit that the label text is built from. A second combo
' holds reusable warning texts stored in d_prepack. Printing runs PrintCmd, then PrintLabLabel,
' which fills the shared dsRpt table, then either a preview dialog or Export followed by Print.
' Export, Print and PrintPage share m_streams and m_currentPageIndex, and Export must run before
' Print.
Option Explicit On
Imports System.IO
Imports System.Drawing.Imaging
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmPrepack
    Dim tmpLABCOST As Double = 0
    Dim tmpCHARGEITEM As String = ""
    Dim tmpLABFU As String = ""

    Dim tmpResultType As String = ""
    Dim chkData As Boolean = False
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' The same instance is reused for every preview. It is typed Object, so Name and Value are set
    ''' late-bound, and each preview points its Value at the newest dsRpt table.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds one EMF page per stream, which Export fills through CreateStream and PrintPage reads
    ''' in order; m_currentPageIndex is the next page to draw.
    ''' </summary>
    Private m_streams As IList(Of Stream)
    Private m_currentPageIndex As Integer

    Private Sub frmPrepack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lists only drugs whose AMOUNT_ALL minus USED is above zero, one row per DIDSTD, sorted
        ' by name. Setting SelectedIndex in code does not raise SelectionChangeCommitted, so lots
        ' load only after the user picks a drug.
        Dim dt As DataSet = Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE ((AMOUNT_ALL+0) - (A.USED+0)) > 0   GROUP BY DIDSTD ORDER BY DNAME")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboDrug
                .DataSource = dt.Tables(0)
                .DisplayMember = "DNAME"
                .ValueMember = "DIDSTD"
                .SelectedIndex = 0
            End With
        End If

        ' When d_prepack is empty the warning combo is left unbound.
        Dim dts As DataSet = Lc_Business.SELECT_TABLE("*", "d_prepack ", " ")
        If dts.Tables(0).Rows.Count > 0 Then
            With cboWarning
                .DataSource = dts.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cboDrug_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDrug.SelectionChangeCommitted
        ' Clearing these first means PrintCmd refuses to print until a lot of the newly chosen
        ' drug is picked.
        lblLotNO.Text = ""
        txtDATE_SERV.Text = ""
        ' Lists one entry per lot whose remaining amount is nonzero, since a bare numeric WHERE
        ' term is true in MySQL when nonzero. DATE_EXPIRED is read as yyyyMMdd text and shown as
        ' day/month/year with 543 added to the year, e.g. lot A1 with 20251231 shows as A1 (Exp.
        ' 31/12/2568).
        Dim dt As DataSet = Lc_Business.SELECT_TABLE("ROWID,LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')') AS DATE_EXP", "d_drug_withdraw", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(Convert.ToString(cboDrug.SelectedValue)) & "' AND ((AMOUNT_ALL+0) - (USED+0))  GROUP BY LOT_NO")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboLot_No
                .DataSource = dt.Tables(0)
                .DisplayMember = "DATE_EXP"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cboLot_No_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLot_No.SelectionChangeCommitted
        Dim dt As DataSet = Lc_Business.SELECT_TABLE("LOT_NO,DATE_EXPIRED,IFNULL(SUB_UNIT,'') AS SUB_UNIT", "d_drug_withdraw", " WHERE ROWID = '" & MySqlHelper.EscapeString(Convert.ToString(cboLot_No.SelectedValue)) & "' AND ((AMOUNT_ALL+0) - (USED+0))  GROUP BY LOT_NO")
        If dt.Tables(0).Rows.Count > 0 Then
            lblLotNO.Text = dt.Tables(0).Rows(0)("LOT_NO")
            ' Adds 543 to the year and reformats the date: 20251231 becomes 25681231, which is
            ' parsed as yyyyMMdd in the current culture and written as dd/MM/yyyy. PrintLabLabel
            ' later reads this text back with CDate.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            ' IFNULL in the query turns a missing SUB_UNIT into an empty string, so the unit
            ' lookup always receives text.
            lblUNIT.Text = Lc_Business.SELECT_NAME_UNIT(dt.Tables(0).Rows(0)("SUB_UNIT"))
        End If
    End Sub

    Private Sub cmdAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click
        ' Saves whatever text the warning combo holds as a new row, then reloads the list so the
        ' entry gets its ROWID; the first row, not the new one, is selected afterwards.
        Lc_BusinessEntity.Insertm_table("d_prepack(DATA_TEXT)", "'" & MySqlHelper.EscapeString(cboWarning.Text) & "'")

        Dim dts As DataSet = Lc_Business.SELECT_TABLE("*", "d_prepack ", " ")
        If dts.Tables(0).Rows.Count > 0 Then
            With cboWarning
                .DataSource = dts.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' Deletes the selected warning by ROWID, ignores any error and still reloads. If no
            ' rows remain, the combo keeps its old binding.
            Lc_BusinessEntity.Delete_table("d_prepack", " WHERE ROWID = '" & MySqlHelper.EscapeString(Convert.ToString(cboWarning.SelectedValue)) & "'")
        Catch ex As Exception

        End Try

        Dim dts As DataSet = Lc_Business.SELECT_TABLE("*", "d_prepack ", " ")
        If dts.Tables(0).Rows.Count > 0 Then
            With cboWarning
                .DataSource = dts.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Tube mode prints one batch. Otherwise PrintCmd runs NumericUpDown1.Value times, and each
        ' run itself builds NumericUpDown1.Value rows, so a value of 3 gives 3 jobs of 3 labels.
        If RadioButton1.Checked = True Then
            PrintCmd()
        Else
            For lnLoop As Decimal = 0 To NumericUpDown1.Value - 1
                PrintCmd()
            Next
        End If
    End Sub

    Private Sub PrintCmd()
        ' lblLotNO is filled only when a lot is chosen, so an empty label means no lot is set.
        If lblLotNO.Text = "" Then
            MessageBox.Show("กำหนด LOT ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' CInt throws when the amount text is not numeric; a zero amount stops with a warning.
        If CInt(txtAmount.Text) = 0 Then
            MessageBox.Show("กำหนดจำนวนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAmount.SelectAll()
            Exit Sub
        End If

        Dim frm As New frmReportView
        'query
        PrintLabLabel()

        ' When PrintView1 is 1 a preview dialog opens; any other value renders straight to the
        ' printer named in Print1.
        If PrintView1 = "1" Then
            Dim paramStock As New ReportParameter("RateId")

            If RadioButton1.Checked = True Then
                frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"

            Else
                frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPrepack.rdlc"
            End If

            frm.ReportViewer1.LocalReport.DataSources.Clear()

            frm.ReportViewer1.LocalReport.EnableExternalImages = True
            ' ReportViewer binds the data by this name, so it has to match the dataset the .rdlc
            ' expects.
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When ClsLicense.strForTest is 1, the report is prepared but the dialog is never
            ' shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            End If

            frm.ShowDialog()

        Else

            Dim localReport As New LocalReport
            localReport.EnableExternalImages = True
            If RadioButton1.Checked = True Then
                localReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
            Else
                localReport.ReportPath = Application.StartupPath & "\Reports\rptPrepack.rdlc"
            End If
            localReport.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))

            ' Export fills m_streams with the rendered pages, and Print then sends them out one
            ' per printed page.
            Export(localReport)
            Print()

        End If
    End Sub

    ''' <summary>
    ''' Builds the single table that both label reports read. Ten string columns are created, but
    ''' only FIELD1 is filled, and it holds the whole multi-line label text.
    ''' </summary>
    Private Sub PrintLabLabel()
        Dim Header() As String = Nothing
        Dim dtb As DataTable = New DataTable
        Dim dr As DataRow

        dtb.Clear()

        Dim dcFild1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dcFild2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dcFild3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dcFild4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dcFild5 As DataColumn = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        Dim dcFild6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dcFild7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dcFild8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dcFild9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dcFild10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))

        dtb.Columns.Add(dcFild1)
        dtb.Columns.Add(dcFild2)
        dtb.Columns.Add(dcFild3)
        dtb.Columns.Add(dcFild4)
        dtb.Columns.Add(dcFild5)
        dtb.Columns.Add(dcFild6)
        dtb.Columns.Add(dcFild7)
        dtb.Columns.Add(dcFild8)
        dtb.Columns.Add(dcFild9)
        dtb.Columns.Add(dcFild10)

        Dim tmpAge As String = ""
        Dim Length As String = ""

        Try
            If RadioButton1.Checked = True Then
                ' Tube labels get three rows per copy, so a value of 2 gives six rows. Clearing
                ' dsRpt inside the loop only leaves it empty until the finished table is added
                ' after the loop.
                For i As Decimal = 0 To NumericUpDown1.Value * 3 - 1
                    dsRpt.Tables.Clear()

                    dr = dtb.NewRow

                    ' The expiry is reparsed from the text box in the current culture and printed
                    ' as d MMM yy; a CDate failure is caught below and shown as a message.
                    dr("FIELD1") = cboDrug.Text & " # " & txtAmount.Text & " " & lblUNIT.Text & vbCrLf & "หมดอายุ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & vbCrLf & "LOT No. " & lblLotNO.Text & vbCrLf & cboWarning.Text

                    dtb.Rows.Add(dr)
                Next
                dsRpt.Tables.Add(dtb)
            Else
                ' Prepack mode makes one row per copy.
                For i As Decimal = 0 To NumericUpDown1.Value - 1
                    dsRpt.Tables.Clear()

                    dr = dtb.NewRow

                    dr("FIELD1") = cboDrug.Text & vbCrLf & "จำนวน " & txtAmount.Text & " " & lblUNIT.Text & vbCrLf & "หมดอายุ " & CDate(txtDATE_SERV.Text).ToString("d MMM yy") & vbCrLf & "LOT No. " & lblLotNO.Text & vbCrLf & cboWarning.Text & vbCrLf

                    dtb.Rows.Add(dr)
                Next
                dsRpt.Tables.Add(dtb)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Export(ByVal report As LocalReport)
        ' Page size and margins come from Width1, Height1 and the four margin settings, all in
        ' centimetres. EMF output lets each page be drawn later as a Metafile.
        Dim deviceInfo As String = "<DeviceInfo>" & _
            "<OutputFormat>EMF</OutputFormat>" & _
            "<PageWidth>" & Width1 & "cm</PageWidth>" & _
            "<PageHeight>" & Height1 & "cm</PageHeight>" & _
            "<MarginTop>" & MarginTop1 & "cm</MarginTop>" & _
            "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" & _
            "<MarginRight>" & MarginRight1 & "cm</MarginRight>" & _
            "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" & _
            "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        ' A fresh list on each export keeps pages from an earlier label out of this print.
        m_streams = New List(Of Stream)()
        ' Render calls CreateStream once per page.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        For Each stream As Stream In m_streams
            ' Rewinding lets PrintPage read each page from its start.
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Render callback that returns an in-memory stream and records it, so pages keep their order
    ''' in m_streams.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Reads the page at m_currentPageIndex, which Print resets to 0 before printing starts.
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))

        ' Adjust rectangular area with printer margins.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)

        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)

        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' Stops after the last rendered page; e.g. with 2 streams, the second call sets the index
        ' to 2 and HasMorePages to false.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    Private Sub Print()
        ' Requires a prior Export.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New Drawing.Printing.PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            ' The printer name is set after the validity check, so that check applies to the
            ' default printer.
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter commits the picked date and hides the picker; any error here is ignored.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' Leaving the picker commits its date in dd/MM/yyyy, the same text form that PrintLabLabel
        ' later reads with CDate.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Keeps the text box matched to the picker on every change while it is open.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
End Class
