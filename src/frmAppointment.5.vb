' Handles provider entry, appointment label printing, per-day appointment lists and a batch of
' follow-up appointments for the appointment form. The provider code typed in the text box and the
' one picked in the combo box are kept in step with each other. Label printing either opens a
' report preview or calls Export2 to render pages into m_streams, which Print_2 then sends to a
' named printer through the PrintPage handler, resetting m_currentPageIndex first. The date
' buttons set txtDATE_SERV and call ShowDataAP, which fills the name list and, through
' ShowDataAP2, the per-type counts. cmdRbID inserts four appointments at fixed day offsets from
' sDATE_SERV.
Imports System.Windows.Forms

Imports System.IO

Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports Microsoft.Reporting.WinForms
Imports System.Drawing
Imports System.Data
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks the typed provider code when focus leaves the box. A valid code selects the matching
    ''' combo entry by value; an invalid one shows an error and selects all the text so the user can
    ''' retype it.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text

        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, so the assignment in txtPROVIDER_Leave
    ''' does not re-enter this handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' PrintDrugLabel runs before either branch. When PrintView2 is "1" the label report is shown
    ''' in a preview dialog; otherwise it is rendered and printed with no dialog.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        PrintDrugLabel()
        Dim f As frmReportView = New frmReportView
        If PrintView2 = "1" Then
            Dim rptInform As ReportParameter = New ReportParameter("RateId")
            f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptAppointLabel2.rdlc"
            f.ReportViewer1.LocalReport.DataSources.Clear()
            ' CurrentReportDataSource is a shared field that is renamed and repointed here. The
            ' name must match the dataset name inside the rdlc file.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.Value = dsRpt.Tables(0)
            f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When strForTest is "1" the viewer is fully set up but never shown.
            If ClsLicense.strForTest = "1" Then Exit Sub

            f.ShowDialog()

        Else

            Dim report As New LocalReport()
            report.ReportPath = Application.StartupPath + "\Reports\rptAppointLabel2.rdlc"
            report.DataSources.Add(New ReportDataSource("DataSet20F", dsRpt.Tables(0)))

            ' Export2 must run before Print_2, because Print_2 throws when m_streams is empty.
            Export2(report)
            Print_2()
        End If
    End Sub

    ''' <summary>
    ''' Prints the pages that Export2 left in m_streams. Each PrintPage call is expected to advance
    ''' m_currentPageIndex through the list.
    ''' </summary>
    Private Sub Print_2()

        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New PrintDocument()
        ' IsValid is read before PrinterName is changed, so this checks the printer the new
        ' PrintDocument starts with, not Print2.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            ' Starts again from the first page, so a second print run does not continue from where
            ' the previous run's index stopped.
            m_currentPageIndex = 0
            printDoc.PrinterSettings.PrinterName = Print2
            printDoc.Print()

        End If
    End Sub


    ''' <summary>
    ''' Renders the report as EMF pages. Page size and margins come from Width2, Height2 and the
    ''' Margin*2 values, all taken as centimetres.
    ''' </summary>
    Private Sub Export2(ByVal report As LocalReport)
        Dim deviceInfo As String =
          "<DeviceInfo>" +
          "<OutputFormat>EMF</OutputFormat>" +
          "<PageWidth>" & Width2 & "cm</PageWidth>" +
          "<PageHeight>" & Height2 & "cm</PageHeight>" +
          "<MarginTop>" & MarginTop2 & "cm</MarginTop>" +
          "<MarginLeft>" & MarginLeft2 & "cm</MarginLeft>" +
          "<MarginRight>" & MarginRight2 & "cm</MarginRight>" +
          "<MarginBottom>" & MarginBottom2 & "cm</MarginBottom>" +
          "</DeviceInfo>"
        Dim warnings() As Warning
        ' A fresh list drops any streams left from an earlier render. CreateStream is called for
        ' each page during Render.
        m_streams = New List(Of Stream)
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        Dim stream As Stream
        For Each stream In m_streams
            ' Rewinds each stream after rendering so the print handler reads every page from its
            ' start.
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Buttons 3 to 6 always count from the stored service date sDATE_SERV, not from the date
    ''' currently shown, adding 7, 14, 21 or 28 days.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        txtDATE_SERV.Text = CDate(sDATE_SERV).AddDays(7).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        txtDATE_SERV.Text = CDate(sDATE_SERV).AddDays(14).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        txtDATE_SERV.Text = CDate(sDATE_SERV).AddDays(21).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        txtDATE_SERV.Text = CDate(sDATE_SERV).AddDays(28).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Buttons 7 and 8 step forward from the date already in the box. The check strips mask
        ' characters, so an empty box is left unchanged; ShowDataAP then fails on CDate and its
        ' catch swallows the error.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(7).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(28).ToString("ddMMyyyy")
        ShowDataAP()
    End Sub
    ''' <summary>
    ''' Lists the people with an appointment on the date in txtDATE_SERV, leaving out rows whose
    ''' STATUS_AF is '8'. Any error is swallowed silently, and the cursor is still reset afterwards.
    ''' </summary>
    Private Sub ShowDataAP()

        Cursor.Current = Cursors.WaitCursor
        Try

            Label3.Text = "รายชื่อผู้ที่นัดวันที่  " & CDate(txtDATE_SERV.Text).ToString("d MMM yyyy")
            Dim fDate = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
            ' Takes the first four characters of the yyyyMMdd text as the year, subtracts 543, and
            ' appends the remaining MMdd. This builds the APDATE text that the query compares
            ' against.
            fDate = (CDbl(fDate.ToString.Substring(0, 4)) - 543) & fDate.ToString.Substring(4, 4)

            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,APTYPE_DESC_T", " m_appointment A JOIN m_person B ON(A.PID = B.PID)  JOIN l_aptype D ON(A.APTYPE = D.APTYPE_CODE) ", " WHERE APDATE = '" & fDate & "' AND (A.STATUS_AF <> '8'  )  ORDER BY  NAME,LNAME ")

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds)
                Label4.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"

                ' The per-type summary is refreshed only when there are rows; the Else branch
                ' clears both lists itself.
                ShowDataAP2()
            Else
                ListView2.Items.Clear()
                ListView3.Items.Clear()
                Label4.Text = "จำนวน 0 คน"
            End If

        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per appointment: PID, then the prename looked up by code
    ''' followed by the decoded first and last names, then the type description.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim stRows As String() = Nothing
        Dim tRow As DataRow
        Dim Mlistitem As ListViewItem
        Dim PRENAME As String = vbNullString
        Dim ViewData As String = ""
        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For Row As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                tRow = ds.Tables(0).Rows(Row)
                ViewData = CStr(Row + 1)

                Mlistitem = ListView2.Items.Add(tRow("PID"))
                If IsDBNull(tRow("PRENAME")) = False Then PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tRow("PRENAME")) Else PRENAME = ""
                Mlistitem.SubItems.Add(PRENAME & Decode(tRow("NAME")) & " " & Decode(tRow("LNAME")))

                ' A null or empty description still adds a blank subitem, so the columns stay
                ' aligned.
                If IsDBNull(tRow("APTYPE_DESC_T")) = False AndAlso tRow("APTYPE_DESC_T") <> "" Then
                    Mlistitem.SubItems.Add(tRow("APTYPE_DESC_T"))
                Else
                    Mlistitem.SubItems.Add("")
                End If
                ' Shades rows with index 0, 2, 4 and so on, giving alternate-row striping.
                If Mlistitem.Index Mod 2 = 0 Then Mlistitem.BackColor = Color.MintCream

            Next
            ListView2.EndUpdate()
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counts the appointments for the same date and status filter, grouped by APTYPE, with the
    ''' largest count first.
    ''' </summary>
    Private Sub ShowDataAP2()
        Cursor.Current = Cursors.WaitCursor
        Dim fDate = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        fDate = (CDbl(fDate.ToString.Substring(0, 4)) - 543) & fDate.ToString.Substring(4, 4)

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APTYPE,APTYPE_DESC_T,COUNT(*) AS m_COUNT", " m_appointment A JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", " WHERE APDATE = '" & fDate & "' AND A.STATUS_AF <> '8' GROUP BY APTYPE ORDER BY COUNT(*) DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)

        Else
            ListView3.Items.Clear()

        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim stRows As String() = Nothing
        Dim tRow As DataRow
        Dim Mlistitem As ListViewItem
        Dim ViewData As String = ""
        Try

            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For Row As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                tRow = ds.Tables(0).Rows(Row)

                Mlistitem = ListView3.Items.Add(tRow("APTYPE_DESC_T"))
                ' The query returns the alias m_COUNT, but DataRow lookup by column name falls
                ' back to a case-insensitive match, so "M_COUNT" still finds it.
                Mlistitem.SubItems.Add(CInt(tRow("M_COUNT")).ToString("#,##0"))
                If Mlistitem.Index Mod 2 = 0 Then Mlistitem.BackColor = Color.MintCream

            Next
            ListView3.EndUpdate()
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs a provider in the text box, but the inserted PROVIDER value comes from sPROVIDER; the
    ''' box is only checked for being non-empty.
    ''' </summary>
    Private Sub cmdRbID_Click(sender As System.Object, e As System.EventArgs) Handles cmdRbID.Click
        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()

        Else
            ' D_UPDATE is taken from the database's current time, with 543 subtracted from its
            ' first four characters and the next ten characters appended.
            Dim fDateR = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            Dim REMARK As String = cboRemark.SelectedValue

            Dim d As Date
            d = CDate(sDATE_SERV)

            Dim fDate = d.ToString("yyyyMMdd")
            fDate = (CDbl(fDate.ToString.Substring(0, 4)) - 543) & fDate.ToString.Substring(4, 4)
            Dim f_DATE As String = ""
            ' Inserts four appointments for the same PID and SEQ. Each shares DATE_SERV fDate, and
            ' they are due 0, 3, 7 and 30 days after sDATE_SERV with APTYPE 111 to 114 in that
            ' order.
            For i = 0 To 3
                If i = 0 Then

                    Dim d0 As Date
                    d0 = CDate(sDATE_SERV)
                    Dim fDate0 = d0.ToString("yyyyMMdd")
                    f_DATE = (CDbl(fDate0.ToString.Substring(0, 4)) - 543) & fDate0.ToString.Substring(4, 4)

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','00000','" & fDate & "','" & f_DATE & "','111','Z242','" & sPROVIDER & "','" & fDateR & "','" & vUSERID & "','2','" & REMARK & "'")

                ElseIf i = 1 Then


                    Dim d1 As Date
                    d1 = CDate(sDATE_SERV)

                    Dim d1plustwo As Date = d1.AddDays(3)

                    Dim fDate1 = d1plustwo.ToString("yyyyMMdd")
                    f_DATE = (CDbl(fDate1.ToString.Substring(0, 4)) - 543) & fDate1.ToString.Substring(4, 4)

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','00000','" & fDate & "','" & f_DATE & "','112','Z242','" & sPROVIDER & "','" & fDateR & "','" & vUSERID & "','2','" & REMARK & "'")

                ElseIf i = 2 Then

                    Dim d2 As Date
                    d2 = CDate(sDATE_SERV)

                    Dim d2plustwo As Date = d2.AddDays(7)

                    Dim fDate2 = d2plustwo.ToString("yyyyMMdd")
                    f_DATE = (CDbl(fDate2.ToString.Substring(0, 4)) - 543) & fDate2.ToString.Substring(4, 4)

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','00000','" & fDate & "','" & f_DATE & "','113','Z242','" & sPROVIDER & "','" & fDateR & "','" & vUSERID & "','2','" & REMARK & "'")

                ElseIf i = 3 Then

                    Dim d3 As Date
                    d3 = CDate(sDATE_SERV)

                    Dim d3plustwo As Date = d3.AddDays(30)

                    Dim fDate3 = d3plustwo.ToString("yyyyMMdd")
                    f_DATE = (CDbl(fDate3.ToString.Substring(0, 4)) - 543) & fDate3.ToString.Substring(4, 4)

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','00000','" & fDate & "','" & f_DATE & "','114','Z242','" & sPROVIDER & "','" & fDateR & "','" & vUSERID & "','2','" & REMARK & "'")
                End If


            Next

            ' Refreshes the form's data once all four inserts are done.
            ShowData()

        End If
    End Sub
End Class
