' Edits and prints the antenatal visits of one person, with the visit grid ListView1 driving the
' detail panel. Clicking a row stores its ROWID in tmpROWID_ANC and ListView1Action fills the
' panel from the matching n_anc row; cmdDel reuses that same ROWID, so a row must be selected
' before deleting. Each coded field pairs a text box with radio buttons or a combo box, and the
' handlers keep the two in step. The print handler copies every grid row plus a person header into
' a string table and hands it to a local report. Service dates are stored as yyyyMMdd with the
' year shifted by 543 in the program's conversions.
Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    'Dsrpt
    'End Dsrpt

    Private Sub ListView1Action()
        Dim dst As DataSet

        ' When several rows are selected, each pass overwrites tmpROWID_ANC, so the last selected
        ' item wins; with no selection the previous ROWID is kept.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                tmpROWID_ANC = .SubItems(0).Text
            End With

        Next
        ' The first grid column must hold the n_anc ROWID, because it becomes the key of this
        ' lookup.
        dst = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_anc", " WHERE ROWID = '" & tmpROWID_ANC & "'")
        If dst.Tables(0).Rows.Count > 0 Then

            ' DATE_SERV is read as yyyyMMdd and 543 is added to the four-digit year before parsing
            ' with the current culture, e.g. "20230115" becomes "25660115", then is shown as
            ' dd/MM/yyyy.
            txtDATE_SERV.Text = DateTime.ParseExact((CDbl(dst.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dst.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            If IsDBNull(dst.Tables(0).Rows(0)("GA")) = False Then txtGA.Text = dst.Tables(0).Rows(0)("GA")

            ' Pregnancy type "1" locks the Numson box; any other value enables it and loads NUMSON
            ' into it.
            If dst.Tables(0).Rows(0)("PREGTYPE") = "1" Then
                optPregtype1.Checked = True
                Numson.Enabled = False
            Else
                optPregtype2.Checked = True
                Numson.Enabled = True
                Numson.Value = dst.Tables(0).Rows(0)("NUMSON")

            End If
            If IsDBNull(dst.Tables(0).Rows(0)("BREAST")) = False Then
                txtBreast.Text = dst.Tables(0).Rows(0)("BREAST")

                ' The stored code is echoed to the text box first, then selects the matching radio
                ' button; codes other than 1, 2 and 9 leave every button as it was.
                Select Case txtBreast.Text
                    Case "1"
                        optBreast1.Checked = True
                    Case "2"
                        optBreast2.Checked = True
                    Case "9"
                        optBreast9.Checked = True
                End Select
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("Nipple")) = False Then
                txtNipple.Text = dst.Tables(0).Rows(0)("Nipple")

                Select Case txtNipple.Text
                    Case "1"
                        optNipple1.Checked = True
                    Case "2"
                        optNipple2.Checked = True
                    Case "9"
                        optNipple9.Checked = True
                End Select
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("HF1")) = False Then
                txtHF1.Text = dst.Tables(0).Rows(0)("HF1")
                ' The stored code is used directly as the combo index, so list items must sit in
                ' code order starting at 0; the same holds for POSITION, PRESENT and EDEMA below.
                cboHF.SelectedIndex = dst.Tables(0).Rows(0)("HF1")
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("HF2")) = False Then txtHF2.Text = dst.Tables(0).Rows(0)("HF2")

            If IsDBNull(dst.Tables(0).Rows(0)("POSITION")) = False Then
                txtPosition.Text = dst.Tables(0).Rows(0)("POSITION")
                cboPosition.SelectedIndex = dst.Tables(0).Rows(0)("POSITION")
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("PRESENT")) = False Then
                txtPresent.Text = dst.Tables(0).Rows(0)("PRESENT")
                cboPresent.SelectedIndex = dst.Tables(0).Rows(0)("PRESENT")
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("FHS1")) = False Then
                txtFHS1.Text = dst.Tables(0).Rows(0)("FHS1")
                Select Case txtFHS1.Text
                    Case "0"
                        optFHS0.Checked = True
                    Case "1"
                        optFHS1.Checked = True
                End Select
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("FHS2")) = False Then txtFHS2.Text = dst.Tables(0).Rows(0)("FHS2")


            If IsDBNull(dst.Tables(0).Rows(0)("EDEMA")) = False Then
                txtEdema.Text = dst.Tables(0).Rows(0)("EDEMA")
                cboEdema.SelectedIndex = dst.Tables(0).Rows(0)("EDEMA")
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("ANCRESULT")) = False Then
                txtANCRESULT.Text = dst.Tables(0).Rows(0)("ANCRESULT")

                If txtANCRESULT.Text = "1" Then
                    optANCRESULT1.Checked = True
                ElseIf txtANCRESULT.Text = "2" Then
                    optANCRESULT2.Checked = True
                ElseIf txtANCRESULT.Text = "9" Then
                    optANCRESULT9.Checked = True
                End If
            End If

            If IsDBNull(dst.Tables(0).Rows(0)("PROVIDER")) = False Then
                txtPROVIDER.Text = dst.Tables(0).Rows(0)("PROVIDER")
                ' The provider combo is matched by value rather than index, so the stored provider
                ' ID must exist among its bound values.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
            ' Once a record is loaded, editing and deleting are allowed and adding is turned off
            ' until the panel is cleared.
            GroupBox2.Enabled = True
            cmdSave.Enabled = True
            cmdDel.Enabled = True
            cmdAdd.Enabled = False
        End If
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Dim ANC_DATE_UPDATE As String
        ' Answering No ends the handler before anything is written.
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Takes the database clock, subtracts 543 from its first four characters and appends the
        ' ten characters starting at position 4, giving the value written to D_UPDATE.
        ANC_DATE_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The row is only marked with STATUS_AF '8' and stamped with the update time and user; the
        ' person query in the print handler excludes status '8' in the same way.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_anc", " STATUS_AF = '8', D_UPDATE = '" & ANC_DATE_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID_ANC & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ' Adding becomes available again only when sSEQ holds a value.
        If sSEQ = "" Then cmdAdd.Enabled = False Else cmdAdd.Enabled = True
        ' The panel is emptied before ShowData runs, so no field still shows the marked row.
        Call ClearData()
        Call ShowData()
    End Sub

    Private Sub ClearData()
        txtDATE_SERV.Text = ""
        txtGA.Text = ""
        ' Clearing falls back to pregnancy type 1 instead of leaving both type buttons unchecked.
        optPregtype1.Checked = True
        txtBreast.Text = ""
        optBreast1.Checked = False
        optBreast2.Checked = False
        optBreast9.Checked = False
        txtNipple.Text = ""
        optNipple1.Checked = False
        optNipple2.Checked = False
        optNipple9.Checked = False
        ' The HF2 and FHS2 boxes reset to "0" rather than empty, unlike the other text boxes.
        txtHF1.Text = Nothing : txtHF2.Text = "0" : cboHF.SelectedIndex = -1

        txtPosition.Text = Nothing : cboPosition.SelectedIndex = -1
        txtPresent.Text = Nothing : cboPresent.SelectedIndex = -1
        txtFHS1.Text = ""
        optFHS0.Checked = False
        optFHS1.Checked = False
        txtFHS2.Text = "0"

        txtEdema.Text = Nothing : cboEdema.SelectedIndex = -1


        txtANCRESULT.Text = ""
        optANCRESULT1.Checked = False
        optANCRESULT2.Checked = False
        optANCRESULT9.Checked = False
        ' The provider defaults to the logged-in provider ID, and the combo follows it by value.
        txtPROVIDER.Text = vPROVIDER_ID
        cboPROVIDER.SelectedValue = txtPROVIDER.Text

    End Sub

    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim F1, F2 As String

        ' The report data source expects 22 string columns named FIELD1 to FIELD22.
        Dim c1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim c2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim c3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim c4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim c5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim c6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim c7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim c8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim c9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim c10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim c11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim c12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim c13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim c14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim c15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim c16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim c17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim c18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim c19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim c20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim c21 As New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim c22 As New DataColumn("FIELD22", Type.GetType("System.String"))

        ' One row is added per grid item; FIELD1 and FIELD2 repeat the same header values on every
        ' row.
        Dim tb1 As New DataTable
        tb1.Clear()

        tb1.Columns.Add(c1)
        tb1.Columns.Add(c2)
        tb1.Columns.Add(c3)
        tb1.Columns.Add(c4)
        tb1.Columns.Add(c5)
        tb1.Columns.Add(c6)
        tb1.Columns.Add(c7)
        tb1.Columns.Add(c8)
        tb1.Columns.Add(c9)
        tb1.Columns.Add(c10)
        tb1.Columns.Add(c11)
        tb1.Columns.Add(c12)
        tb1.Columns.Add(c13)
        tb1.Columns.Add(c14)
        tb1.Columns.Add(c15)
        tb1.Columns.Add(c16)
        tb1.Columns.Add(c17)
        tb1.Columns.Add(c18)
        tb1.Columns.Add(c19)
        tb1.Columns.Add(c20)
        tb1.Columns.Add(c21)
        tb1.Columns.Add(c22)


        Dim dst As DataSet
        Dim frm As frmReportView
        Dim rp As Microsoft.Reporting.WinForms.ReportParameter

        F1 = ""
        F2 = ""

        ' Person details feed only the FIELD2 header; if no active person matches pPID, F2 stays
        ' empty.
        dst = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_person", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  ")
        If dst.Tables(0).Rows.Count > 0 Then


            ' Both a null and an empty BIRTH skip age calculation and leave the age blank.
            If Not IsDBNull(dst.Tables(0).Rows(0)("BIRTH")) And dst.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim MYDATE_TEXT As String = ""

                ' BIRTH gets the same +543 year shift as the service date, e.g. "19900520" becomes
                ' "20330520".
                MYDATE_TEXT = (CDbl(dst.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dst.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                Dim dateString2 As String = DateTime.ParseExact(MYDATE_TEXT, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The shifted date is checked by ModEnCrypt.CheckDate in dd/MM/yyyy form; a failed
                ' check prints an invalid-birth-date message instead of an age.
                If ModEnCrypt.CheckDate(dateString2) = True Then
                    Dim MYDATE As Date = DateTime.ParseExact(MYDATE_TEXT, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    F1 = MYDATE.ToString("d MMM yyyy")

                    Dim DATE_B As DateTime = DateTime.ParseExact(MYDATE_TEXT, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim BYear As Integer = 0
                    Dim BMonth As Integer = 0
                    Dim BDay As Integer = 0
                    Dim GA_TEXT As String = Nothing

                    ' A birth date on or after now also produces the invalid-birth-date text.
                    If DATE_B < DateTime.Now Then
                        Dim span As TimeSpan = (DateTime.Now - DATE_B)
                        ' The elapsed ticks are turned into a DateTime counted from 1 January of
                        ' year 1, so each part is one larger than the elapsed amount.
                        Dim time As DateTime = New DateTime(span.Ticks)
                        ' Subtracting 1 turns those calendar parts into counts, e.g. 400 days
                        ' becomes 0002-02-05, giving 1 year 1 month 4 days.
                        BYear = time.Year - 1
                        BMonth = time.Month - 1
                        BDay = time.Day - 1

                        F1 = BYear.ToString & " ปี " & BMonth.ToString & " เดือน " & BDay.ToString & " วัน "

                    Else
                        F1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    F1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                F1 = Nothing
            End If

            ' Name, surname and ID number are stored encoded and pass through ModEnCrypt.Decode,
            ' and the prefix comes from a lookup on its code; F1 supplies the age text.
            F2 = "ชื่อ - นามสกุล : " & ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dst.Tables(0).Rows(0)("PRENAME")) & ModEnCrypt.Decode(dst.Tables(0).Rows(0)("NAME")) & " " & ModEnCrypt.Decode(dst.Tables(0).Rows(0)("LNAME")) & "      เลขประชาชน : " & ModEnCrypt.Decode(dst.Tables(0).Rows(0)("CID")) & "      HN : " & dst.Tables(0).Rows(0)("HN") & "        อายุ : " & F1 & vbNewLine _
                & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dst.Tables(0).Rows(0)("PID"))
        End If


        ' Grid columns map in order onto FIELD4 to FIELD19, then column 17 goes to FIELD20;
        ' FIELD3, FIELD21 and FIELD22 are left empty.
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' dsRpt is emptied on each pass, so after the loop it holds only tb1.
            dsRpt.Tables.Clear()
            Dim row As DataRow = tb1.NewRow
            ' The health unit name is fetched from vHcode and its abbreviation is replaced with
            ' the full form before being joined to the title text.
            row("FIELD1") = "ทะเบียนการฝากครรภ์" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            row("FIELD2") = F2
            row("FIELD4") = ListView1.Items(i).SubItems(0).Text
            row("FIELD5") = ListView1.Items(i).SubItems(1).Text
            row("FIELD6") = ListView1.Items(i).SubItems(2).Text
            row("FIELD7") = ListView1.Items(i).SubItems(3).Text
            row("FIELD8") = ListView1.Items(i).SubItems(4).Text
            row("FIELD9") = ListView1.Items(i).SubItems(5).Text
            row("FIELD10") = ListView1.Items(i).SubItems(6).Text
            row("FIELD11") = ListView1.Items(i).SubItems(7).Text
            row("FIELD12") = ListView1.Items(i).SubItems(8).Text
            row("FIELD13") = ListView1.Items(i).SubItems(9).Text
            row("FIELD14") = ListView1.Items(i).SubItems(10).Text
            row("FIELD15") = ListView1.Items(i).SubItems(11).Text
            row("FIELD16") = ListView1.Items(i).SubItems(12).Text
            row("FIELD17") = ListView1.Items(i).SubItems(13).Text
            row("FIELD18") = ListView1.Items(i).SubItems(14).Text
            row("FIELD19") = ListView1.Items(i).SubItems(15).Text
            row("FIELD20") = ListView1.Items(i).SubItems(17).Text

            tb1.Rows.Add(row)

        Next
        ' tb1 is added only after all rows exist, so the report sees the full list as a single
        ' table.
        dsRpt.Tables.Add(tb1)


        frm = New frmReportView
        rp = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder beside the running executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANCdetail.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' In ReportViewer, a local data source is bound by name, so this name must match the
        ' dataset named in rptANCdetail.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", everything is built but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()
    End Sub

    Private Sub optANCRESULT1_Click(sender As System.Object, e As System.EventArgs) Handles optANCRESULT1.Click
        ' Each ANCRESULT button writes its code into the text box and marks the box with the same
        ' yellow highlight.
        txtANCRESULT.Text = "1" : txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub

    Private Sub optANCRESULT2_Click(sender As System.Object, e As System.EventArgs) Handles optANCRESULT2.Click
        txtANCRESULT.Text = "2" : txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub

    Private Sub optANCRESULT9_Click(sender As System.Object, e As System.EventArgs) Handles optANCRESULT9.Click
        txtANCRESULT.Text = "9" : txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub

    Private Sub DateTimePicker4_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker4.KeyDown
        Try
            ' Only Enter copies the picker date; any exception from the copy is swallowed.
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker4_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker4.LostFocus
        ' Leaving the picker copies its date and moves focus to the date text box.
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub

    Private Sub DateTimePicker4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        ' Each change in the picker rewrites the text box in dd/MM/yyyy, replacing anything typed
        ' there.
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub


End Class
