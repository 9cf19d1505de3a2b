' Fills the service-history list and prepares the form for recording a new service. DisplayData
' turns each row of the first table into one ListView1 line and saves the latest row's height and
' service date in shared fields. cmdService_Click refuses to start when the patient is marked dead
' or has status "003". Otherwise it resets the shared vital-sign variables, clears the form and
' sets defaults. It takes the date and time from the server clock, works out the age, then opens
' the frmPI dialog and copies whatever it leaves in those variables back into the fields. The date
' and time handlers keep txtDATE_SERV in step with DateTimePicker1 and move focus from date to
' time to chief complaint.
Imports System.Globalization

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row adds one item whose subitems follow a fixed order: service date, time, chief
    ''' complaint, diagnosis, temperature, PR, blood pressure, weight, height, waist, discharge
    ''' type, ROWID, raw DATE_SERV and user name. Row 0 is treated as the latest service.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim listItem() As String = Nothing
        Dim dRow As DataRow
        Dim itemX As ListViewItem
        Dim str As String = ""
        Dim i As Integer
        Dim tmpDate As Date
        Try
            ' The list is cleared before BeginUpdate, so every earlier row is dropped even when
            ' the table is empty. When the table has no rows, tmpHEIGHT and tmpLAST_DATE_SERV keep
            ' their previous values.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                If dRow.Item("SEQ") <> "" Then
                    itemX = ListView1.Items.Add(dRow.Item("SEQ"))
                Else
                    itemX = ListView1.Items.Add("")
                End If

                If dRow.Item("DATE_SERV") <> "" Then
                    ' The year is taken from the first four characters and has 543 added before
                    ' parsing in the current culture, and characters 5–8 supply month and day. For
                    ' example "20240315" becomes "25670315" and then "d MMM yyyy" is applied.
                    tmpDate = DateTime.ParseExact((CDbl(dRow.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & dRow.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    itemX.SubItems.Add(tmpDate.ToString("d MMM yyyy")) 'เพื่อตอบสนองความต้องการของ user
                Else
                    itemX.SubItems.Add("")
                End If

                If dRow.Item("TIME_SERV") <> "" Then
                    Try
                        ' TIME_SERV must be six digits in HHmmss form, for example "143005" shows
                        ' as "14:30". A bad value puts an error label in this cell only, and the
                        ' rest of the row is still filled.
                        tmpDate = DateTime.ParseExact(dRow.Item("TIME_SERV"), "HHmmss", CultureInfo.CurrentCulture)
                        itemX.SubItems.Add(tmpDate.ToString("HH:mm"))
                    Catch ex As Exception
                        itemX.SubItems.Add("มีข้อผิดพลาด")
                    End Try
                Else
                    itemX.SubItems.Add("")
                End If


                If IsDBNull(dRow.Item("CHIEFCOMP")) = False Then
                    itemX.SubItems.Add(dRow.Item("CHIEFCOMP"))
                Else
                    itemX.SubItems.Add("")
                End If

                If IsDBNull(dRow.Item("PDX")) = False Then
                    ' When vICD10TH is "1" the diagnosis code is followed by its Thai description;
                    ' any other value uses the English one.
                    If vICD10TH = "1" Then
                        itemX.SubItems.Add(dRow.Item("PDX") & " " & dRow.Item("DESC_THAI"))
                    Else
                        itemX.SubItems.Add(dRow.Item("PDX") & " " & dRow.Item("DESC_ENG"))
                    End If
                Else
                    itemX.SubItems.Add("")
                End If

                If IsDBNull(dRow.Item("BTEMP")) = False Then
                    itemX.SubItems.Add(dRow.Item("BTEMP"))
                Else
                    itemX.SubItems.Add("")
                End If

                If IsDBNull(dRow.Item("PR")) = False Then
                    itemX.SubItems.Add(dRow.Item("PR"))
                Else
                    itemX.SubItems.Add("")
                End If

                ' Blood pressure is shown as "SBP/DBP", for example "120/80", only when both
                ' values are present and non-empty; otherwise the cell stays blank so the columns
                ' stay aligned.
                If IsDBNull(dRow.Item("SBP")) = False And IsDBNull(dRow.Item("DBP")) = False Then
                    If dRow.Item("SBP") <> "" And dRow.Item("DBP") <> "" Then
                        itemX.SubItems.Add(dRow.Item("SBP") & "/" & dRow.Item("DBP"))
                    Else
                        itemX.SubItems.Add("")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If

                If IsDBNull(dRow.Item("WEIGHT")) = False Then
                    itemX.SubItems.Add(dRow.Item("WEIGHT"))
                Else
                    itemX.SubItems.Add("")
                End If

                If IsDBNull(dRow.Item("HEIGHT")) = False Then
                    itemX.SubItems.Add(dRow.Item("HEIGHT"))
                Else
                    itemX.SubItems.Add("")
                End If

                If i = 0 Then 'ถ้าเป็น Service ล่าสุด
                    ' tmpAge must hold a number here, or CDbl throws and the outer handler stops
                    ' filling the list. For adults the latest height goes into txtHEIGHT and
                    ' tmpHEIGHT, which cmdService_Click later writes back.
                    If CDbl(tmpAge) >= 20 And IsDBNull(dRow.Item("HEIGHT")) = False Then
                        txtHEIGHT.Text = dRow.Item("HEIGHT") 'ใช้ล่าสุดไปเลย
                        tmpHEIGHT = dRow.Item("HEIGHT")
                    End If
                End If

                If IsDBNull(dRow.Item("WAIST_CM")) = False Then
                    itemX.SubItems.Add(dRow.Item("WAIST_CM"))
                Else
                    itemX.SubItems.Add("")
                End If

                ' Codes "1" to "8" each map to a fixed Thai label, and any other non-null value
                ' gets the invalid-code label.
                If IsDBNull(dRow.Item("TYPEOUT")) = False Then
                    If dRow.Item("TYPEOUT") = "1" Then
                        itemX.SubItems.Add("จำหน่ายกลับบ้าน")
                    ElseIf dRow.Item("TYPEOUT") = "2" Then
                        itemX.SubItems.Add("เป็นผู้ป่วยใน")
                    ElseIf dRow.Item("TYPEOUT") = "3" Then
                        itemX.SubItems.Add("ส่งต่อ")
                    ElseIf dRow.Item("TYPEOUT") = "4" Then
                        itemX.SubItems.Add("เสียชีวิต")
                    ElseIf dRow.Item("TYPEOUT") = "5" Then
                        itemX.SubItems.Add("เสียชีวิตก่อนมาถึง")
                    ElseIf dRow.Item("TYPEOUT") = "6" Then
                        itemX.SubItems.Add("เสียชีวิตตอนส่งต่อ")
                    ElseIf dRow.Item("TYPEOUT") = "7" Then
                        itemX.SubItems.Add("ปฏิเสธการรักษา")
                    ElseIf dRow.Item("TYPEOUT") = "8" Then
                        itemX.SubItems.Add("หนีกลับ")
                    Else
                        itemX.SubItems.Add("รหัสไม่ถูกต้อง")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If
                If IsDBNull(dRow.Item("ROWID")) = False Then
                    itemX.SubItems.Add(dRow.Item("ROWID"))
                Else
                    itemX.SubItems.Add("")
                End If

                ' The unformatted yyyyMMdd value is stored next to the formatted date column.
                If dRow.Item("DATE_SERV") <> "" Then
                    itemX.SubItems.Add(dRow.Item("DATE_SERV"))
                Else
                    itemX.SubItems.Add("")
                End If
                itemX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(dRow.Item("USER_REC")))
                If i = 0 Then
                    ' Only the first (latest) row sets tmpLAST_DATE_SERV.
                    tmpLAST_DATE_SERV = dRow.Item("DATE_SERV")
                End If
                ' Even-indexed items get a stripe colour. The STATUS_AF check runs afterwards, so
                ' its orange replaces the stripe.
                If (itemX.Index Mod 2 = 0) Then
                    itemX.BackColor = Color.MintCream
                End If
                'ถ้าเป็น Record ที่ยังไม่ตรวจสอบ ให้แสดงสีแตกต่าง
                If dRow.Item("STATUS_AF") = "0" Then
                    itemX.BackColor = Color.Orange
                End If
            Next
            ' At the end of the operation, call the EndUpdate method to 
            ' enable the ListView to display the newly added items.
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Service", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdService.Click
        ' Both refusals show the same message and leave the form untouched.
        If tmpDEATH = True Then
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf STATUS_NHSO.Text = "003" Then
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' These shared values are reset before the dialog opens, so any value the dialog does not
        ' set reaches the fields as its default, for example txtBTEMP gets "0.0".
        svPI = ""
        svCC = ""
        piTmp = "0.0"
        piSBP = "0"
        piDBP = "0"
        piSBP2 = "0"
        piDBP2 = "0"
        piRR = "0"
        piPR = "0"
        piHt = "0"
        piWt = "0.0"
        piHC = "0"
        piWAIST = "0"


        CheckMemmo()

        txtDNAME.Enabled = True
        cmdRxHx.Enabled = True
        tmpUpdate = False

        txtDATE_SERV.Enabled = True
        cmdDATE_SERV.Enabled = True
        txtTIME_SERV.Enabled = True
        Me.BackColor = Color.LightBlue
        ClearData()

        ' This height is overwritten again later by piHt, which stays "0" unless the dialog
        ' changes it.
        txtHEIGHT.Text = tmpHEIGHT

        cmdRight.Enabled = True

        chkACCIDENT.Checked = False
        chkREFERIN.Checked = False

        editAccident.Visible = False
        editRefer.Visible = False

        txtCHIEFCOMP.Enabled = True

        chkACCIDENT.BackColor = SystemColors.Control
        chkREFERIN.BackColor = SystemColors.Control

        ' The key fields of any previously selected service are cleared, so the form no longer
        ' refers to an existing record.
        sPID = ""
        sSEQ = ""
        sDATE_SERV = ""
        sCLINIC = ""
        sPROVIDER = ""
        sD_UPDATE = ""

        CardSearch()

        cmdSave.Enabled = True
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        ListView9.Items.Clear()
        ListView10.Items.Clear()
        ListView13.Items.Clear()

        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdAppoint.Enabled = False

        ' vPROVIDER_ID_SEND is used once and then cleared, so the next click falls back to
        ' vPROVIDER_ID.
        If vPROVIDER_ID_SEND <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID_SEND
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
            vPROVIDER_ID_SEND = ""
        Else
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If

        TabControl1.SelectedIndex = 0
        CheckStock()

        ' With CheckBox1 unchecked the date and time come from the server clock; with it checked
        ' the user types the date, and focus goes to the date box.
        If CheckBox1.Checked = False Then
            ' The two Substring calls rejoin the first 14 characters as yyyyMMddHHmmss. For
            ' example "20240315143005" gives "15/03/2024" here and "14:30:05" on the next line.
            txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy") 'เพื่อเป็น บ.ค.ศ.
            txtTIME_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("HH:mm:ss")
            Dim xDate As Date
            xDate = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)
            If CheckDate(xDate.ToString("dd/MM/yyyy")) = True Then
                txtBIRTH.Text = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy") 'ให้เป็นภาษาไทย
                Dim ageInYears As Integer = 0
                Dim ageInMonths As Integer = 0
                Dim ageInDays As Integer = 0
                Dim fullAge As String = Nothing
                Dim dob As Date = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' A birth date that is not earlier than now shows the invalid-birth-date label
                ' instead of an age.
                If dob < DateTime.Now Then
                    ' Work out a timespan (the difference in time from 
                    ' today's date to the birth date).
                    Dim interval As New TimeSpan
                    ' The interval is today minus dob.
                    interval = DateTime.Now - dob
                    ' Create a date from the time interval.
                    Dim interimDate As New DateTime(interval.Ticks)
                    ' Now subtract 1 from each component so we get the difference as y:m:d, not the number of y:m:d since 1/1/1 (or something).
                    ageInYears = (interimDate.Year - 1)
                    ' The elapsed ticks are read as a date counted from 1 January of year 1. For
                    ' example 400 days lands on 5 February of year 2, which gives 1 year, 1 month
                    ' and 4 days.
                    ageInMonths = (interimDate.Month - 1)
                    ageInDays = (interimDate.Day - 1)
                    txtAGE.Text = ageInYears.ToString & " ปี " & ageInMonths.ToString & " เดือน " & ageInDays.ToString & " วัน "
                    ' The age parts are stored as strings, and DisplayData reads tmpAge to decide
                    ' whether to carry height forward.
                    tmpAge = ageInYears.ToString
                    tmpAgeM = ageInMonths.ToString
                    tmpAgeD = ageInDays.ToString

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
            ' beginin Code autochange thai or eng keyboard
            Dim MyLanguage2 As New System.Globalization.CultureInfo("TH-TH")
            ' Keyboard input is switched to Thai before the chief-complaint box gets focus.
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(MyLanguage2)
            ' end
            txtCHIEFCOMP.Select()
        Else
            txtDATE_SERV.Select()
        End If

        ' The masked insurance box counts as empty when only underscores and spaces remain, and it
        ' then gets the default "9100".
        If txtINSTYPE_NEW.Text.Replace("_", "").Replace(" ", "") = "" Then
            txtINSTYPE_NEW.Text = "9100"
            cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
        End If
        txtTYPEOUT.Text = "1"
        txtPID.Enabled = False
        pPID = txtPID.Text
        ' ShowDialog blocks until frmPI closes. pPID carries the patient ID only while the dialog
        ' is open and is cleared straight after.
        Dim fPR As New FenvaTro.frmPI
        fPR.ShowDialog()
        'เอาเฉพาะ เท่าที่มีคนคีย์เท่านั้น ตัวแปรPublic
        pPID = ""

        ' Each field takes the value left by the dialog or the default set before it opened; the
        ' caret is moved to the end of the complaint text.
        txtCHIEFCOMP.Text = svCC
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
        txtBTEMP.Text = piTmp
        txtSBP.Text = piSBP
        txtDBP.Text = piDBP
        txtSBP2.Text = piSBP2
        txtDBP2.Text = piDBP2
        txtRR.Text = piRR
        txtPR.Text = piPR
        txtHEIGHT.Text = piHt
        txtWEIGHT.Text = piWt
        txtHEADCIRCUM.Text = piHC
        txtWAIST_CM.Text = piWAIST
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
        txtDx_Remark.Text = sDxResult

    End Sub

    ''' <summary>
    ''' Only Enter is handled, and a box holding nothing but mask characters is ignored. An invalid
    ''' date clears the box and turns it pink, and a valid one moves focus to the time box.
    ''' Exceptions are swallowed.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then 'แค่กดEnter ก็พอ
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                    Else
                        txtTIME_SERV.Select()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDATE_SERV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        ' The picker is only made visible here; its own events copy the chosen date into
        ' txtDATE_SERV.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' Leaving the picker always writes its value into txtDATE_SERV, replacing any typed date,
        ' and then moves to the time box.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtTIME_SERV.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Every change of the picker value is copied at once as dd/MM/yyyy; Enter in the picker
        ' does the same.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtTIME_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTIME_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then 'แค่กดEnter ก็พอ
                Try
                    ' Unfilled mask positions become zeros, for example "14:3_:__" becomes
                    ' "14:30:00"; the time is not validated here.
                    txtTIME_SERV.Text = txtTIME_SERV.Text.Replace("_", "0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTIME_SERV.SelectAll()
                    Exit Sub
                End Try
                ' beginin Code autochange thai or eng keyboard
                Dim MyLanguage2 As New System.Globalization.CultureInfo("TH-TH")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(MyLanguage2)
                ' end
                txtCHIEFCOMP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
