' Lists, adds, edits and soft-deletes ANC visit rows in the m_anc table for one person and one
' pregnancy, chosen by the shared globals pPID and sGRAVIDA from ModVariable. The form loads the
' visit list into ListView1. Clicking a row copies its values into the edit boxes, keeps its
' ROWID, SEQ and stored date in the tmp fields, and switches the buttons from Add to Save and
' Delete. Each entry box is checked on Enter and again on Leave, and Enter moves focus through
' date, GA, result, place and provider. DATE_SERV is stored with a year 543 lower than the
' dd/MM/yyyy text in the form, so reads from m_anc add 543 and writes subtract it. Delete sets
' STATUS_AF to '8' and logs a row in m_data_correct, and every list and duplicate query here skips
' status '8'.
Imports FenvaTro.ModEnCrypt
Imports FenvaTro.ModVariable

Public Class frmANCadd

    ''' <summary>
    ''' ROWID of the row last picked in ListView1; cmdSave and cmdDel target the row by this value,
    ''' and a click that selects nothing leaves the old value in place.
    ''' </summary>
    Dim tmpROWID_ANC As String = ""
    ''' <summary>
    ''' SEQ of the picked row; cmdSave lets the own-hospital place through only while this is
    ''' non-empty, and it is reset after a save.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' DATE_SERV of the picked row in stored yyyyMMdd form; cmdSave compares it with the new stored
    ''' date to decide whether the duplicate check must run.
    ''' </summary>
    Dim tmpDateServ As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the lblErrorCode
    ''' tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' Set by CheckData: it stays True unless the place code fails CheckHOSP.
    ''' </summary>
    Dim ChkData = False

    ''' <summary>
    ''' Puts the form in add mode, with only Add enabled, then builds the columns, fills the
    ''' provider list, loads the visits and pre-fills the service date.
    ''' </summary>
    Private Sub frmANCadd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        lblErrorCode.Text = ""

        Text = Text & " " & sName & " ครรภ์ที่ " & sGRAVIDA

        ' Columns 0 and 7 have width 0, so they hold the raw DATE_SERV and ROWID out of sight;
        ' ListView1Action reads ROWID back as SubItems(7).
        With ListView1
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
            .Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet
        ' Loads active providers (STATUS = '1'), each shown as "code : prename name surname"; the
        ' LEFT JOIN with IFNULL keeps providers that have no matching prename.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' The logged-in provider from vPROVIDER_ID becomes the default in both the code box and
        ' the combo.
        txtPROVIDER.Text = vPROVIDER_ID
        cboPROVIDER.SelectedValue = vPROVIDER_ID

        ShowDataANC()
        ' The first 14 characters of MySQL_Sysdate are parsed as yyyyMMddHHmmss and shown as
        ' dd/MM/yyyy. No 543 is subtracted here, unlike D_UPDATE below, so the year goes into the
        ' box as the server string gives it.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub
    ''' <summary>
    ''' Reloads the visits for the current pPID and sGRAVIDA, leaves out STATUS_AF '8' (rows that
    ''' cmdDel removed) and lists the newest DATE_SERV first; when no rows come back the list is
    ''' only cleared.
    ''' </summary>
    Private Sub ShowDataANC()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per m_anc row, and the cell order must match the columns built
    ''' in the Load handler.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryData() As String
        Dim vDate As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds back redraws until EndUpdate, so the rows appear in one repaint.
            ListView1.BeginUpdate()

            For J As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ds1 As DataRow = ds.Tables(0).Rows(J)
                Dim item As ListViewItem
                ' A row with an empty DATE_SERV gets two blank cells, which keeps the later
                ' columns in position.
                If ds1("DATE_SERV") <> "" Then
                    item = ListView1.Items.Add(ds1("DATE_SERV"))
                    ' The stored year gets 543 added before parsing, so "20240315" becomes
                    ' "25670315" and is shown as day, short month and year.
                    item.SubItems.Add(Date.ParseExact(CDbl(ds1("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item = ListView1.Items.Add("")
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("GA")) Then
                    item.SubItems.Add(ds1("GA"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("ANCNO")) Then
                    item.SubItems.Add(ds1("ANCNO"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("ANCRESULT")) Then
                    ' Codes 1, 2 and 9 each map to a label; any other code shows a blank cell.
                    If ds1("ANCRESULT") = "1" Then
                        item.SubItems.Add("ปกติ")

                    ElseIf ds1("ANCRESULT") = "2" Then
                        item.SubItems.Add("ผิดปกติ")

                    ElseIf ds1("ANCRESULT") = "9" Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("")
                    End If

                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("ANCPLACE")) Then
                    ' The place shows as "code : hospital name", and each row makes its own
                    ' SELECT_NAME_HOSPITAL lookup.
                    item.SubItems.Add(ds1("ANCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds1("ANCPLACE")))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds1("PROVIDER")))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(ds1("ROWID")) Then
                    item.SubItems.Add(ds1("ROWID"))
                Else
                    item.SubItems.Add("")
                End If

                ' Every other row gets a MintCream background, starting with index 0.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' The orange for STATUS_AF "0" is set after the stripe, so it overrides it.
                If ds1("STATUS_AF") = "0" Then
                    item.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, checks the typed service date and then sets GA in whole weeks counted from sLMP.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The mask characters '/' and '_' are removed first, so an untouched masked box
                ' counts as empty and skips the checks.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    Dim ChkZipDate As Boolean = ModEnCrypt.CheckDate(txtDATE_SERV.Text)
                    If ChkZipDate = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                    Dim d_chk As Date
                    Dim d_zip1 As Date
                    d_zip1 = CDate(txtDATE_SERV.Text)
                    ' CheckDateToday gets the date with 543 years removed, the same form that
                    ' DATE_SERV stores.
                    d_chk = d_zip1.AddYears(-543)

                    If ModEnCrypt.CheckDateToday(d_chk.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                    Dim d_chk1 As Date
                    Dim d_zip11 As Date
                    Dim d_lmp As Date
                    d_zip11 = CDate(txtDATE_SERV.Text)
                    d_chk1 = d_zip11.AddYears(-543)
                    d_lmp = CDate(sLMP)
                    d_lmp = d_lmp.AddYears(-543)

                    ' Both dates are compared as fixed-width yyyyMMdd strings, so string order
                    ' matches date order, for example "20240105" < "20240110".
                    If d_chk1.ToString("yyyyMMdd") < d_lmp.ToString("yyyyMMdd") Then
                        MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                    End If

                End If

                Dim d_DateTime1 As Date
                Dim d_DateTime As Date
                Dim d_TimeSpan As TimeSpan
                Dim d_Date As Date
                d_DateTime1 = Date.ParseExact(sLMP, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)
                d_DateTime = Date.ParseExact(txtDATE_SERV.Text, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)
                ' Worked example: LMP 01/01/2567 and service 19/02/2567 give 49 days, so GA = (49
                ' - 1) \ 7 = 6.
                d_TimeSpan = d_DateTime - d_DateTime1
                d_Date = New Date(d_TimeSpan.Days)
                txtGA.Text = ((d_TimeSpan.Days - 1) \ 7).ToString("0")
                ' Above 45 weeks the message appears and focus stays on the date instead of moving
                ' to GA.
                If CInt(txtGA.Text) > 45 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากอายุครรภ์เกิน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                txtGA.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same date checks as the Enter handler, but without a Try, whenever focus leaves the
    ''' box.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            Dim ChkZipDate As Boolean = ModEnCrypt.CheckDate(txtDATE_SERV.Text)
            If ChkZipDate = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.Select()
                Exit Sub
            End If

            Dim d_chk As Date
            Dim d_zip1 As Date
            d_zip1 = CDate(txtDATE_SERV.Text)
            d_chk = d_zip1.AddYears(-543)

            If ModEnCrypt.CheckDateToday(d_chk.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.Select()
                Exit Sub
            End If

            Dim d_chk1 As Date
            Dim d_zip11 As Date
            Dim d_lmp As Date
            d_zip11 = CDate(txtDATE_SERV.Text)
            d_chk1 = d_zip11.AddYears(-543)
            d_lmp = CDate(sLMP)
            d_lmp = d_lmp.AddYears(-543)

            If d_chk1.ToString("yyyyMMdd") < d_lmp.ToString("yyyyMMdd") Then
                MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.Select()
            End If

        End If

        Dim d_DateTime1 As Date
        Dim d_DateTime As Date
        Dim d_TimeSpan As TimeSpan
        Dim d_Date As Date
        d_DateTime1 = Date.ParseExact(sLMP, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)
        d_DateTime = Date.ParseExact(txtDATE_SERV.Text, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)
        d_TimeSpan = d_DateTime - d_DateTime1
        ' Here GA comes from a Date built from the span's ticks. 49 days gives 19 Feb of year 1,
        ' DayOfYear 50, so (50 - 1) \ 7 = 7; for spans under a year this equals days \ 7.
        d_Date = New Date(d_TimeSpan.Ticks)
        txtGA.Text = ((d_Date.DayOfYear - 1) \ 7).ToString("0")
    End Sub

    ''' <summary>
    ''' On Enter, normalises GA to an integer and accepts 0 to 45. Text that CInt can't convert
    ''' reaches the inner Catch and its message, and an empty box goes straight on to the result
    ''' box.
    ''' </summary>
    Private Sub txtGA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGA.Text <> "" Then
                    Try
                        ' CInt rounds decimal text, so "7.6" is rewritten as "8" before the range
                        ' check.
                        txtGA.Text = CInt(txtGA.Text).ToString("0")
                        If (CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45) Then
                            MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtGA.SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtGA.SelectAll()
                        Exit Sub
                    End Try
                End If

                txtANCRESULT.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same range check on leaving the box; empty text also fails CInt and shows the number
    ''' message.
    ''' </summary>
    Private Sub txtGA_Leave(sender As Object, e As EventArgs) Handles txtGA.Leave
        Try
            txtGA.Text = CInt(txtGA.Text).ToString("0")
            If (CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45) Then
                MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtGA.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Only shows the picker; its handlers below copy the chosen date into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDateServ_Click(sender As Object, e As EventArgs) Handles cmdDateServ.Click
        DateTimePicker4.Visible = True
    End Sub
    Private Sub DateTimePicker4_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker4.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the picker's date and sends focus back to the text box, so the text box's Enter and
    ''' Leave checks run on the copied value.
    ''' </summary>
    Private Sub DateTimePicker4_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker4.LostFocus
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub
    ''' <summary>
    ''' Each change in the picker rewrites the text box as dd/MM/yyyy, with no checks until the text
    ''' box is left or Enter is pressed.
    ''' </summary>
    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker4.ValueChanged
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' On Enter, accepts result codes 1, 2, 3, 4 or 9 with the 255/255/128 colour used across the
    ''' form for an accepted entry, and any other text turns pink. Only 1, 2 and 9 check an option
    ''' button; 3 or 4 get the accepted colour but change no option.
    ''' </summary>
    Private Sub txtANCRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtANCRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "3" And txtANCRESULT.Text <> "4" And txtANCRESULT.Text <> "9" Then
                    txtANCRESULT.BackColor = Color.LightPink
                Else
                    txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                    Select Case txtANCRESULT.Text
                        Case "1"
                            optANCRESULT1.Checked = True
                        Case "2"
                            optANCRESULT2.Checked = True
                        Case "9"
                            optANCRESULT9.Checked = True
                    End Select
                    txtANCPLACE.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same result check and option sync, run whenever focus leaves the box.
    ''' </summary>
    Private Sub txtANCRESULT_Leave(sender As Object, e As EventArgs) Handles txtANCRESULT.Leave
        If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "3" And txtANCRESULT.Text <> "4" And txtANCRESULT.Text <> "9" Then
            txtANCRESULT.BackColor = Color.LightPink
        Else
            txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            Select Case txtANCRESULT.Text
                Case "1"
                    optANCRESULT1.Checked = True
                Case "2"
                    optANCRESULT2.Checked = True
                Case "9"
                    optANCRESULT9.Checked = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A blank place (after removing the mask '_') passes; otherwise CheckHOSP must pass. On
    ''' success the hospital name is shown and focus moves to the provider; on failure the box turns
    ''' pink and its text is selected.
    ''' </summary>
    Private Sub txtANCPLACE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtANCPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtANCPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtANCPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtANCPLACE.BackColor = Color.LightPink
                    txtANCPLACE.Select()
                    txtANCPLACE.SelectAll()
                Else
                    txtANCPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                    lblANCPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtANCPLACE.Text)
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same place check on leaving the box, without moving focus on success.
    ''' </summary>
    Private Sub txtANCPLACE_Leave(sender As Object, e As EventArgs) Handles txtANCPLACE.Leave
        If txtANCPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtANCPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCPLACE.BackColor = Color.LightPink
            txtANCPLACE.Select()
            txtANCPLACE.SelectAll()
        Else
            txtANCPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            lblANCPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtANCPLACE.Text)
        End If
    End Sub
    ''' <summary>
    ''' Opens the hospital search form modally and reads the code it leaves in the shared vTmpHcode.
    ''' </summary>
    Private Sub cmdHospDeath_Click(sender As Object, e As EventArgs) Handles cmdHospDeath.Click
        Dim FILL_HospSearch As New frmHospSearch
        FILL_HospSearch.ShowDialog()
        txtANCPLACE.Text = vTmpHcode
        ' Clearing vTmpHcode means the next search starts from an empty code.
        vTmpHcode = ""
        lblANCPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtANCPLACE.Text)
    End Sub
    ''' <summary>
    ''' On Enter, a provider code that passes CheckPROVIDER is pushed into the combo, and focus
    ''' moves to Save in edit mode or to Add in add mode.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        If cmdSave.Enabled = True Then
                            cmdSave.Focus()
                        Else
                            If cmdAdd.Enabled = True Then
                                cmdAdd.Focus()
                            End If
                        End If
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
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        ' Keeps the combo in step with a valid typed code; an invalid code shows the message and
        ' keeps the text selected.
        If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, so setting SelectedValue in code
    ''' elsewhere does not loop back into this handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Loads the clicked visit into the edit boxes and switches the form to edit mode.
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        ' With more than one item selected, the last one's ROWID wins.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID_ANC = item.SubItems(7).Text
        Next

        lblErrorCode.Text = ""


        Dim ds As DataSet
        ' Re-reads the row by ROWID, so the boxes get raw codes rather than the labels shown in
        ' the list.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE ROWID = '" & tmpROWID_ANC & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                tmpDateServ = ds.Tables(0).Rows(0).Item("DATE_SERV").ToString
                ' Adds 543 to the stored year for display, so "20240315" becomes "15/03/2567".
                txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End If

            ' tmpSEQ is set only when SEQ is non-empty; otherwise it keeps its earlier value.
            If ds.Tables(0).Rows(0).Item("SEQ") <> "" Then
                tmpSEQ = ds.Tables(0).Rows(0).Item("SEQ").ToString
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("GA")) Then
                txtGA.Text = ds.Tables(0).Rows(0).Item("GA")
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("ANCRESULT")) Then
                txtANCRESULT.Text = ds.Tables(0).Rows(0).Item("ANCRESULT")
                If txtANCRESULT.Text = "1" Then
                    optANCRESULT1.Checked = True
                ElseIf txtANCRESULT.Text = "2" Then
                    optANCRESULT2.Checked = True
                ElseIf txtANCRESULT.Text = "9" Then
                    optANCRESULT9.Checked = True
                End If
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("ANCPLACE")) Then
                txtANCPLACE.Text = ds.Tables(0).Rows(0).Item("ANCPLACE")
                lblANCPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtANCPLACE.Text)
                ' When the place is this unit's own vHcode, the place box and the search button
                ' are locked.
                If ds.Tables(0).Rows(0).Item("ANCPLACE") = vHcode Then
                    txtANCPLACE.Enabled = False
                    cmdHospDeath.Enabled = False
                Else
                    txtANCPLACE.Enabled = True
                    cmdHospDeath.Enabled = True
                End If
            End If

            ' CODE_ID holds comma-separated error codes; they go in the label and their
            ' descriptions into its tooltip.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            cmdSave.Enabled = True
            cmdDel.Enabled = True
            cmdAdd.Enabled = False
        End If

        ' Recolours the loaded values; it runs even when no row was found.
        CheckData()
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Checks the person, date, GA, result and place in that order, rejects a date already
    ''' recorded, then inserts a new m_anc row.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        If CheckPERSON(pPID) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        ' GA must be present and at least 1.
        If txtGA.Text = "" Or CDbl(txtGA.Text) < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        End If

        If optANCRESULT1.Checked = False And optANCRESULT2.Checked = False And optANCRESULT9.Checked = False Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        End If


        ' New entries for this unit's own code are refused here.
        If txtANCPLACE.Text = vHcode Then
            MessageBox.Show("ไม่สามารถบันทึกได้ หากให้บริการเองให้ไปบันทึกที่หน้าบริการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If

        Dim v_DATE_SERV As String
        ' Turns the box's dd/MM/yyyy into stored form: "15/03/2567" gives "25670315", then 2567 -
        ' 543 = 2024, which gives "20240315".
        Dim d_Date_Serv As Date = CDate(txtDATE_SERV.Text)
        v_DATE_SERV = d_Date_Serv.ToString("yyyyMMdd")
        v_DATE_SERV = CDbl(v_DATE_SERV.ToString.Substring(0, 4)) - 543 & v_DATE_SERV.ToString.Substring(4, 4)

        Dim ds As DataSet
        ' Any non-deleted row with the same PID, pregnancy and service date blocks the insert.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE  PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND DATE_SERV = '" & v_DATE_SERV & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากมีการบันทึกข้อมูลไว้แล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' v_PID carries sGRAVIDA and fills the GRAVIDA column; the PID column gets pPID.
        Dim v_PID As String = sGRAVIDA
        Dim v_PROVIDER As String = txtPROVIDER.Text
        ' ANCNO is whatever CheckANCNO returns for the GA text.
        Dim v_ANCNO As String = CheckANCNO(txtGA.Text)
        Dim v_GA As String = txtGA.Text
        Dim v_ANCRESULT As String = txtANCRESULT.Text
        Dim v_ANCPLACE As String = txtANCPLACE.Text
        Dim v_D_UPDATE As String

        ' D_UPDATE takes 543 off the first four characters of the server timestamp and keeps the
        ' next ten, so "25670315143000" becomes "20240315143000".
        v_D_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        'เช็คซ้ำ
        Dim ds01 As DataSet
        ds01 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND DATE_SERV = '" & v_DATE_SERV & "' AND STATUS_AF <> '8' ")
        If ds01.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลการฝากครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The new row gets HOSPCODE vHcode, an empty SEQ and STATUS_AF '2'. Typed values pass
        ' through EscapeSqlText before being placed inside the quoted literals.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                        "'" & vHcode & "','" & pPID & "','','" & v_DATE_SERV & "','" & v_PID & "','" & EscapeSqlText(v_ANCNO) & "','" & EscapeSqlText(v_GA) & "','" & EscapeSqlText(v_ANCRESULT) & "','" & EscapeSqlText(v_ANCPLACE) & "','" & EscapeSqlText(v_PROVIDER) & "','" & v_D_UPDATE & "','" & vUSERID & "','2'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Back to add mode, then the list reloads to show the new row.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        ShowDataANC()
    End Sub

    ''' <summary>
    ''' Soft-deletes the picked visit and records the deletion in m_data_correct.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim v_DATE_BEFORE As String
        Dim v_D_UPDATE As String
        Dim EDITOR_CID As String
        Dim v_DATA_EDORBF As String

        ' The deleting provider's CID is needed for the log row, so an empty result stops the
        ' delete whichever button closes the warning.
        EDITOR_CID = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)

        If EDITOR_CID = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If

        v_D_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The row stays in m_anc; STATUS_AF '8' hides it from every query in this form.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", " STATUS_AF = '8', D_UPDATE = '" & v_D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID_ANC & "'")

        ' The service date of the deleted row is read from the text box that ListView1Action
        ' filled, and converted to stored form as in cmdAdd.
        Dim v_DATE_SERV_before As Date = CDate(txtDATE_SERV.Text)
        v_DATE_BEFORE = v_DATE_SERV_before.ToString("yyyyMMdd")
        v_DATE_BEFORE = CDbl(v_DATE_BEFORE.ToString.Substring(0, 4)) - 543 & v_DATE_BEFORE.ToString.Substring(4, 4)

        ' Builds JSON-shaped text with # in place of double quotes, holding HOSPCODE, PID,
        ' DATE_SERV and EDITOR_CID.
        v_DATA_EDORBF = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & sPID & "#,#DATE_SERV#:#" & v_DATE_BEFORE & "#,#EDITOR_CID#:#" & EDITOR_CID & "#}"

        ' The log row uses TABLENAME 'ANC' and STATUS_AF '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','ANC','" & v_DATA_EDORBF & "','" & v_D_UPDATE & "','1'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False

        ' Add is enabled again only when sSEQ is non-empty.
        If sSEQ = "" Then
            cmdAdd.Enabled = False
        Else
            cmdAdd.Enabled = True
        End If

        txtDATE_SERV.Text = ""
        txtGA.Text = ""
        txtANCRESULT.Text = ""
        txtANCPLACE.Text = ""
        ' The provider box goes back to the logged-in provider; lblANCPLACE keeps its text.
        txtPROVIDER.Text = vPROVIDER_ID

        ShowDataANC()
    End Sub
    ''' <summary>
    ''' Updates the picked row (tmpROWID_ANC) with the edited values after the same checks that
    ''' cmdAdd makes.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If CheckPERSON(pPID) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtGA.Text = "" Or CDbl(txtGA.Text) < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        End If

        If optANCRESULT1.Checked = False And optANCRESULT2.Checked = False And optANCRESULT9.Checked = False Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        End If

        ' The own-hospital place is allowed only for a row whose SEQ is non-empty.
        If txtANCPLACE.Text = vHcode And tmpSEQ = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ หากให้บริการเองให้ไปบันทึกที่หน้าบริการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If
        Dim v_DATE_SERV As String
        Dim d_Date_Serv As Date = CDate(txtDATE_SERV.Text)
        v_DATE_SERV = d_Date_Serv.ToString("yyyyMMdd")
        v_DATE_SERV = CDbl(v_DATE_SERV.ToString.Substring(0, 4)) - 543 & v_DATE_SERV.ToString.Substring(4, 4)

        Dim v_PID As String = sGRAVIDA
        Dim v_PROVIDER As String = txtPROVIDER.Text
        Dim v_ANCNO As String = CheckANCNO(txtGA.Text)
        Dim v_GA As String = txtGA.Text
        Dim v_ANCRESULT As String = txtANCRESULT.Text
        Dim v_ANCPLACE As String = txtANCPLACE.Text
        Dim v_D_UPDATE As String

        v_D_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The duplicate query runs only when the date changed; with the same date it would find
        ' the row being edited.
        If tmpDateServ <> v_DATE_SERV Then
            Dim ds01 As DataSet
            ds01 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND DATE_SERV = '" & v_DATE_SERV & "' AND STATUS_AF <> '8'  ")
            If ds01.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลการฝากครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' The update sets STATUS_AF back to '2'. Any exception is swallowed, and the clearing
        ' below runs either way.
        Try
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "DATE_SERV = '" & v_DATE_SERV & "',ANCNO = '" & EscapeSqlText(v_ANCNO) & "', GA = '" & EscapeSqlText(v_GA) & "',ANCRESULT = '" & EscapeSqlText(v_ANCRESULT) & "', ANCPLACE = '" & EscapeSqlText(v_ANCPLACE) & "',PROVIDER = '" & EscapeSqlText(v_PROVIDER) & "' ,D_UPDATE = '" & v_D_UPDATE & "',STATUS_AF = '2'", _
                                            "ROWID = '" & tmpROWID_ANC & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try

        txtDATE_SERV.Text = ""
        txtGA.Text = ""
        txtANCRESULT.Text = ""
        txtPROVIDER.Text = vPROVIDER_ID
        txtANCPLACE.Text = ""
        lblANCPLACE.Text = ""

        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        ' Resetting tmpSEQ stops the next save from treating a new pick as having a SEQ unless
        ' that row has one.
        tmpSEQ = ""
        ShowDataANC()
    End Sub
    ''' <summary>
    ''' Each option button writes its code into txtANCRESULT and gives it the accepted colour, so
    ''' the box and the options stay in step.
    ''' </summary>
    Private Sub optANCRESULT1_Click(sender As Object, e As EventArgs) Handles optANCRESULT1.Click
        txtANCRESULT.Text = "1"
        txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    End Sub
    Private Sub optANCRESULT2_Click(sender As Object, e As EventArgs) Handles optANCRESULT2.Click
        txtANCRESULT.Text = "2"
        txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    End Sub
    Private Sub optANCRESULT9_Click(sender As Object, e As EventArgs) Handles optANCRESULT9.Click
        txtANCRESULT.Text = "9"
        txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    End Sub

    ''' <summary>
    ''' Turns a comma-separated code list into the tooltip text, looking up ERROR_DESC in
    ''' l_configcheck for each code.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        tmpErrorDesc2 = ""

        Try
            If strVal = "" Then
                ' An empty list returns before the tooltip is touched, so the previous tooltip
                ' stays.
                Exit Sub
            End If
            Dim myArray() As String = Nothing
            myArray = strVal.Split(",")
            For Each val As String In myArray
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & val & "'")
                ' A code with no row keeps the previous description: for "A,B" with B missing the
                ' text is "descA,descA".
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpErrorDesc = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpErrorDesc
                End If
            Next
        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Colours GA, result and place by their rules after a row is loaded; only a failing place
    ''' clears ChkData.
    ''' </summary>
    Private Sub CheckData()
        ChkData = True


        ' GA below 4 or above 45 turns pink, which is narrower than the 0 to 45 that the GA box
        ' accepts.
        If CInt(txtGA.Text) < 4 Or CInt(txtGA.Text) > 45 Then
            txtGA.BackColor = Color.LightPink
        Else
            txtGA.BackColor = SystemColors.Window
        End If


        ' Here only 1, 2 and 9 count as valid results, unlike the result box's own check.
        If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "9" Then
            txtANCRESULT.BackColor = Color.LightPink
        Else
            txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        If ModEnCrypt.CheckHOSP(txtANCPLACE.Text) = False Then
            txtANCPLACE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtANCPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

    End Sub

    ''' <summary>
    ''' Opens frmANCotherPid modally and reloads the visit list after it closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim FILL_anc As New frmANCotherPid
        FILL_anc.ShowDialog()
        ShowDataANC()
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing; otherwise MySqlHelper.EscapeString escapes quotes and backslashes,
    ''' so the value can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

End Class
