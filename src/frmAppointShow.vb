' Shows the people who have an appointment on one date, and lets the user pick one or print the
' list. On load the date box is filled from the database server's clock and ShowData runs.
' ShowData turns the displayed date into the stored date form and queries appointments filtered by
' the checked status option, then hands the rows to DisplayData, which fills ListView1. The date
' box, the date picker and the option buttons all run ShowData again. Clicking a row passes its
' PID and appointment type out through pPID and apAPTYPE and closes the form, while cmdPrint1
' copies the list rows into a report table.
Imports Microsoft.Reporting.WinForms


Public Class frmAppointShow
    ''' <summary>
    ''' Declared without As, so it is typed Object and its Name and value members are reached by
    ''' late binding; the same instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Holds the table handed to the report, cleared and refilled by cmdPrint1_Click.
    ''' </summary>
    Private dsRpt As New DataSet
    Private Sub frmAppointShow_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The two substrings join into the first 14 characters of the server time, read as
        ' yyyyMMddHHmmss and shown as dd/MM/yyyy in the current culture; ShowData later reparses
        ' this text with CDate.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' The nine columns map one to one onto the subitems DisplayData adds; the second age
        ' column and the second appointment column have width 0 and hold the age in years and the
        ' appointment type code, for printing and for ListView1_Click.
        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 80, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 180, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรมที่นัด", 200, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรมที่นัด", 0, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ShowData()
    End Sub
    Private Sub ShowData()
        ' The year formatted in the current culture is taken to be 543 above the year stored in
        ' APDATE: 25670315 becomes 2567 - 543 = 2024 joined to 0315, giving 20240315.
        Dim strDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        strDate = CDbl(strDate.ToString.Substring(0, 4) - 543) & strDate.ToString.Substring(4, 4)
        Dim ds As DataSet
        ' Each option runs the same query with a different STATUS filter: all, '1', empty or NULL,
        ' and '2'. Every branch drops rows whose STATUS_AF is '8', and GROUP BY PID keeps one row
        ' per person. If no option is checked nothing is refreshed.
        If optSeeAll.Checked = True Then
            ' NAME and LNAME are sorted as stored, before DisplayData decodes them, so the
            ' on-screen order follows the stored values.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T", _
                                                      " m_appointment A JOIN m_person B ON(A.PID = B.PID) " & _
                                                      "LEFT JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", _
                                                      " WHERE APDATE = '" & strDate & "' AND A.STATUS_AF <> '8' " & _
                                                      " GROUP BY PID ORDER BY  NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ' With no rows the list is cleared here, because DisplayData, which normally
                ' clears it, is not called.
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If
        ElseIf optService.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T", _
                                                      " m_appointment A JOIN m_person B ON(A.PID = B.PID) " & _
                                                      "LEFT JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", _
                                                       " WHERE APDATE = '" & strDate & "' AND IFNULL(A.STATUS,'') = '1' AND A.STATUS_AF <> '8' " & _
                                                       " GROUP BY PID ORDER BY NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If
        ElseIf optSeeNon.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T", _
                                                     "m_appointment A JOIN m_person B ON(A.PID = B.PID) " & _
                                                     "LEFT JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", _
                                                             " WHERE APDATE = '" & strDate & "' AND IFNULL(A.STATUS,'') = '' AND  A.STATUS_AF <> '8' " & _
                                                             " GROUP BY PID ORDER BY NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If
        ElseIf optSeeWait.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T", _
                                                      "m_appointment A JOIN m_person B ON(A.PID = B.PID) " & _
                                                      "LEFT JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", _
                                                              " WHERE APDATE = '" & strDate & "' AND IFNULL(A.STATUS,'') = '2' AND  A.STATUS_AF <> '8'" & _
                                                              " GROUP BY PID ORDER BY NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one item per row, between BeginUpdate and
    ''' EndUpdate; an exception is shown in a message box and the remaining rows are not added.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strRec As String()
        Dim dr As DataRow
        Dim lstItem As ListViewItem
        Dim strPtName As String = ""
        ListView1.SmallImageList = ImageList1
        Try
            Dim counter As Integer

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For counter = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(counter)

                ' STATUS picks the row icon from ImageList1: '1' uses image 0, '2' uses image 2,
                ' and '0', empty or any other value uses image 1.
                If dr("STATUS") = "1" Then
                    lstItem = ListView1.Items.Add("", 0)
                ElseIf dr("STATUS") = "0" Then
                    lstItem = ListView1.Items.Add("", 1)
                ElseIf dr("STATUS") = "2" Then
                    lstItem = ListView1.Items.Add("", 2)
                Else
                    lstItem = ListView1.Items.Add("", 1)
                End If
                If dr("PID") <> "" Then
                    lstItem.SubItems.Add(dr("PID"))
                Else
                    lstItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    strPtName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                ' The name cell is the title looked up from PRENAME, followed by the decoded first
                ' and last names separated by a space.
                lstItem.SubItems.Add(strPtName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                ' Any SEX value other than '1', including empty, is shown as female.
                If dr("SEX") = "1" Then
                    lstItem.SubItems.Add("ชาย")
                Else
                    lstItem.SubItems.Add("หญิง")
                End If
                ' Every branch of this block adds exactly two subitems, the full age and the age
                ' in years, so the later columns keep their positions.
                If IsDBNull(dr("BIRTH")) Then
                    lstItem.SubItems.Add("")
                    lstItem.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' BIRTH is stored as yyyyMMdd; 543 is added to its year so it parses in
                        ' the current culture, the reverse of the step in ShowData, e.g. 19800512
                        ' becomes 25230512.
                        Dim strdrsvbirth As String = CDbl(dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                        Dim DT As Date = Date.ParseExact(strdrsvbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(DT.ToString("dd/MM/yyyy")) = True Then
                            Dim dbirth As DateTime = Date.ParseExact(strdrsvbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim diffVisitAge As TimeSpan
                            Dim currentVisitAge As DateTime
                            Dim year As Integer = 0
                            Dim month As Integer = 0
                            Dim day As Integer = 0
                            Dim AgeTH As String = Nothing
                            Dim AgeTH_year As String = Nothing
                            If dbirth < DateTime.Now Then
                                diffVisitAge = DateTime.Now - dbirth
                                ' The elapsed ticks are read as a date counted from 0001-01-01, so
                                ' each component minus one gives years, months and days: 400 days
                                ' gives 0002-02-05, shown as 1 year 1 month 4 days. A birth date
                                ' not before now leaves both age strings Nothing.
                                currentVisitAge = New DateTime(diffVisitAge.Ticks)
                                year = currentVisitAge.Year - 1 'Subtract 1 here to remove year 0001
                                month = currentVisitAge.Month - 1 'Subtract 1 here to remove month 0001
                                day = currentVisitAge.Day - 1
                                AgeTH = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                                AgeTH_year = year.ToString & " ปี "
                            End If
                            lstItem.SubItems.Add(AgeTH)
                            lstItem.SubItems.Add(AgeTH_year)
                        Else
                            lstItem.SubItems.Add("")
                            lstItem.SubItems.Add("")
                        End If
                    Else
                        lstItem.SubItems.Add("")
                        lstItem.SubItems.Add("")
                    End If
                End If
                ' The address is looked up separately for each row by PID, adding one more
                ' database call per row.
                lstItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))
                If IsDBNull(dr("APTYPE_DESC_T")) = False AndAlso dr("APTYPE_DESC_T") <> "" Then
                    lstItem.SubItems.Add(dr("APTYPE_DESC_T"))
                Else
                    lstItem.SubItems.Add("")
                End If
                ' The raw APTYPE code goes into the hidden last column, which ListView1_Click
                ' reads as subitem 8.
                If IsDBNull(dr("APTYPE")) = False AndAlso dr("APTYPE") <> "" Then
                    lstItem.SubItems.Add(dr("APTYPE"))
                Else
                    lstItem.SubItems.Add("")
                End If
                ' Even-indexed rows get a tinted background to stripe the list.
                If lstItem.Index Mod 2 = 0 Then
                    lstItem.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDDISCHARGE_Click(sender As System.Object, e As System.EventArgs) Handles cmdDDISCHARGE.Click
        ' The picker is only made visible here; its handlers below copy its value into
        ' txtDATE_SERV and requery.
        DateTimePicker1.Visible = True
    End Sub
    Private Sub DateTimePicker1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            ' Enter (key code 13) applies the picked date; exceptions from ShowData are caught and
            ' dropped.
            If e.KeyCode = 13 Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' LostFocus and ValueChanged also requery, so a change followed by Enter or by leaving the
    ''' picker runs ShowData more than once.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

    ''' <summary>
    ''' Copies the PID and hidden appointment type code of the selected row into pPID and apAPTYPE,
    ''' then closes the form; with several rows selected the last one's values remain, and with none
    ''' the values are left as they were.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim lstItem As ListViewItem
        For i = 0 To ListView1.SelectedItems.Count - 1
            lstItem = ListView1.SelectedItems(i)
            pPID = lstItem.SubItems(1).Text
            apAPTYPE = lstItem.SubItems(8).Text
        Next
        Me.Close()
    End Sub
    Private Sub txtDATE_SERV_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            ' Enter reruns the query on the typed date; text that CDate cannot read raises an
            ' exception inside ShowData, which is caught and ignored here.
            If e.KeyCode = 13 Then
                ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies every list row into a ten-column string table, binds it to the rdlc report and shows
    ''' it in frmReportView.
    ''' </summary>
    Private Sub cmdPrint1_Click(sender As Object, e As System.EventArgs) Handles cmdPrint1.Click
        Dim dt As New DataTable
        dt.Clear()
        Dim dtColumn1, dtColumn2, dtColumn3, dtColumn4, dtColumn5, dtColumn6, dtColumn7, dtColumn8, dtColumn9, dtColumn10 As DataColumn
        Dim dtROW As DataRow
        dtColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dt.Columns.Add(dtColumn1)
        dt.Columns.Add(dtColumn2)
        dt.Columns.Add(dtColumn3)
        dt.Columns.Add(dtColumn4)
        dt.Columns.Add(dtColumn5)
        dt.Columns.Add(dtColumn6)
        dt.Columns.Add(dtColumn7)
        dt.Columns.Add(dtColumn8)
        dt.Columns.Add(dtColumn9)
        dt.Columns.Add(dtColumn10)

        Dim i As Integer
        Dim lstItem As ListViewItem
        For i = 0 To ListView1.Items.Count - 1
            lstItem = ListView1.Items(i)
            dsRpt.Tables.Clear()
            dtROW = dt.NewRow
            ' FIELD1 and FIELD2 repeat the unit name, with its abbreviation written out in full,
            ' and the appointment date on every row; FIELD3 is a 1-based sequence number.
            dtROW("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            dtROW("FIELD2") = "วันที่นัดหมาย : " & CDate(txtDATE_SERV.Text).ToString("d MMMM yyyy")
            dtROW("FIELD3") = (i + 1).ToString
            dtROW("FIELD4") = lstItem.SubItems(1).Text
            dtROW("FIELD5") = lstItem.SubItems(2).Text
            ' Subitem 5 is the hidden age in years rather than the full age; FIELD9 and FIELD10
            ' stay empty.
            dtROW("FIELD6") = lstItem.SubItems(5).Text
            dtROW("FIELD7") = lstItem.SubItems(6).Text
            dtROW("FIELD8") = lstItem.SubItems(7).Text

            dt.Rows.Add(dtROW)
        Next

        dsRpt.Tables.Add(dt)

        Dim frm = New frmReportView()
        Dim RateParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAppoint2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The local report finds its rows by data source name, so this name has to match the
        ' dataset name inside rptAppoint2.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When the test flag is '1' the report is prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each option button reruns ShowData, which reads the checked state to choose its filter.
    ''' </summary>
    Private Sub optSeeAll_Click(sender As System.Object, e As System.EventArgs) Handles optSeeAll.Click
        ShowData()
    End Sub

    Private Sub optSeeNon_Click(sender As Object, e As System.EventArgs) Handles optSeeNon.Click
        ShowData()
    End Sub
    Private Sub optSeeWait_Click(sender As Object, e As System.EventArgs) Handles optSeeWait.Click
        ShowData()
    End Sub

    Private Sub optService_Click(sender As Object, e As System.EventArgs) Handles optService.Click
        ShowData()
    End Sub
End Class
