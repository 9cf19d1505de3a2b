' Manages a surveillance entry form: it fills a list of earlier records, checks the fields of the
' record being edited, and fills the illness date and the address. Each field handler ends in
' CheckData, which recolours the inputs, sets the shared chkData flag and, once a sequence value
' exists in sSEQ, turns the save button on or off. The illness date typed in the text box is
' checked against the person's birth date in m_person, the date format and today's date. The date
' picker and the "same as service date" box write into that same text box. The home checkbox loads
' the household address from m_home and rebinds the province, district and subdistrict combo boxes
' from lookup tables.
Imports FenvaTro.ModVariable
Imports FenvaTro.ModCommon
Imports FenvaTro.ModEnCrypt
Imports FenvaTro.ClsBusiness

Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one ListView row per row of the first table in ds, with subitems in a fixed column
    ''' order: ROWID, DIAGCODE, CODE506, service date, illness date, patient status text, then the
    ''' ICD10 name. A null field becomes "-". Any exception shows its message and leaves the method
    ''' early.
    ''' </summary>
    Private Sub Displaydata(ByVal ds As DataSet)
        Dim drow As DataRow
        Dim item As ListViewItem = Nothing


        Cursor.Current = Cursors.WaitCursor

        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the list from redrawing once per added row, and EndUpdate below
            ' draws it once.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                drow = ds.Tables(0).Rows(i)
                If IsDBNull(drow("ROWID")) = False Then
                    item = ListView1.Items.Add(drow("ROWID"))
                Else
                    item = ListView1.Items.Add("-")
                End If

                If IsDBNull(drow("DIAGCODE")) = False Then
                    item.SubItems.Add(drow("DIAGCODE"))
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(drow("CODE506")) = False Then
                    item.SubItems.Add(drow("CODE506"))
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(drow("DATE_SERV")) = False Then
                    ' The first four characters are read as the year and raised by 543, then
                    ' joined to the month and day and formatted as day, short month name and year.
                    ' For example "20240115" becomes "25670115", which is parsed with the current
                    ' culture and shown as "15 Jan 2567" in an English culture. The value must
                    ' start with eight yyyyMMdd digits, or Substring or ParseExact throws and the
                    ' catch below runs.
                    item.SubItems.Add(Date.ParseExact(CDbl(drow("DATE_SERV").ToString.Substring(0, 4)) + 543 & drow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("-")
                End If


                If IsDBNull(drow("ILLDATE")) = False Then
                    ' The illness date goes through the same year shift and display format as the
                    ' service date above.
                    item.SubItems.Add(Date.ParseExact(CDbl(drow("ILLDATE").ToString.Substring(0, 4)) + 543 & drow("ILLDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("-")
                End If


                If IsDBNull(drow("PTSTATUS")) = False Then
                    ' The status codes 1, 2, 3 and 9 are shown as recovered, died, under treatment
                    ' and unknown. Any other code shows "-", the same as null.
                    If drow("PTSTATUS") = "1" Then
                        item.SubItems.Add("หาย")
                    ElseIf drow("PTSTATUS") = "2" Then
                        item.SubItems.Add("ตาย")
                    ElseIf drow("PTSTATUS") = "3" Then
                        item.SubItems.Add("รักษาอยู่")
                    ElseIf drow("PTSTATUS") = "9" Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("-")
                    End If
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(drow("DIAGCODE")) = False Then
                    ' The ICD10 name is looked up by the diagnosis code. The icdTHAI argument
                    ' picks which name is returned.
                    item.SubItems.Add(Lc_Business.SELECT_NAME_ICD10(drow("DIAGCODE"), icdTHAI))
                Else
                    item.SubItems.Add("-")
                End If


                ' The colour steps run in order and each later one overrides the one before. Even
                ' rows get MintCream, a STATUS_AF of "0" turns the row orange, and a SEND_ONLINE
                ' of "1" turns it YellowGreen over both of those.
                If ((item.Index Mod 2) = 0) Then
                    item.BackColor = Color.MintCream
                End If

                ' STATUS_AF has no DBNull check, unlike the other columns.
                If drow("STATUS_AF") = "0" Then
                    item.BackColor = Color.Orange
                End If

                If IsDBNull(drow("SEND_ONLINE")) = False Then
                    If drow("SEND_ONLINE") = "1" Then
                        item.BackColor = Color.YellowGreen
                    End If
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rechecks every required field. Invalid ones turn light pink. Valid ones turn pale yellow,
    ''' except the house number, which goes back to the normal window colour. chkData starts True,
    ''' and any failed check sets it to False, so the checks don't affect one another and all of
    ''' them run every time.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        ' Both the diagnosis code and the 506 code are judged by ModEnCrypt helpers. The 506 check
        ' also takes the diagnosis code, so the two labels are checked as a pair.
        If Not ModEnCrypt.CheckSURVILLANCE(lblDIAGCODE.Text) Then
            lblDIAGCODE.BackColor = Color.LightPink
            chkData = False
        Else
            lblDIAGCODE.BackColor = Color.FromArgb(255, 255, 128)
        End If


        If Not ModEnCrypt.Check506(lblCODE506.Text, lblDIAGCODE.Text) Then
            lblCODE506.BackColor = Color.LightPink
            chkData = False
        Else
            lblCODE506.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' The date box is treated as empty when nothing is left after removing the "/" separators
        ' and the "_" placeholders, as in "__/__/____".
        If txtILLDATE.Text.Replace("/", "").Replace("_", "") = "" Then
            txtILLDATE.BackColor = Color.LightPink
            chkData = False
        Else
            txtILLDATE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtHOUSE.Text = "" Then
            txtHOUSE.BackColor = Color.LightPink
            chkData = False
        Else
            txtHOUSE.BackColor = SystemColors.Window
        End If


        If txtVILLAGE.Text = Nothing Then
            txtVILLAGE.BackColor = Color.LightPink
            chkData = False
        Else
            txtVILLAGE.BackColor = Color.FromArgb(255, 255, 128)
            ' A valid village number is rewritten with two digits, so "3" becomes "03". Text that
            ' CInt cannot convert throws here.
            txtVILLAGE.Text = CInt(txtVILLAGE.Text).ToString("00")
        End If


        If txtTAMBON.Text = Nothing Then
            txtTAMBON.BackColor = Color.LightPink
            chkData = False
        Else
            txtTAMBON.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtAMPUR.Text = Nothing Then
            txtAMPUR.BackColor = Color.LightPink
            chkData = False
        Else
            txtAMPUR.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Only 1, 2, 3 and 9 are accepted. A valid code ticks the matching option button. The
        ' death date box and its button are turned off first and turned back on only for code 2.
        ' An invalid code unticks all four options.
        If txtPTSTATUS.Text.Replace("_", "") <> "" Then
            If txtPTSTATUS.Text <> "1" And txtPTSTATUS.Text <> "2" And txtPTSTATUS.Text <> "3" And txtPTSTATUS.Text <> "9" Then
                chkData = False
                txtPTSTATUS.BackColor = Color.LightPink
                optPTSTATUS1.Checked = False
                optPTSTATUS2.Checked = False
                optPTSTATUS3.Checked = False
                optPTSTATUS9.Checked = False
            Else

                txtPTSTATUS.BackColor = Color.FromArgb(255, 255, 128)
                txtDATE_DEATH.Enabled = False
                cmdDATE_DEATH.Enabled = False
                Select Case txtPTSTATUS.Text
                    Case "1"
                        optPTSTATUS1.Checked = True
                    Case "2"
                        optPTSTATUS2.Checked = True
                        txtDATE_DEATH.Enabled = True
                        cmdDATE_DEATH.Enabled = True
                    Case "3"
                        optPTSTATUS3.Checked = True
                    Case "9"
                        optPTSTATUS9.Checked = True
                End Select
            End If
        Else
            chkData = False
            txtPTSTATUS.BackColor = Color.LightPink
        End If

        ' The save button is only changed when sSEQ holds a value. With an empty sSEQ it keeps
        ' whatever state it had.
        If Not sSEQ = "" Then
            If chkData = False Then
                cmdSAVE.Enabled = False
            Else
                cmdSAVE.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, checks a non-empty illness date in three steps: not on or before the birth date, a
    ''' valid date, and not later than today. Each failure shows a message, clears the box, reruns
    ''' CheckData and stops. After passing, or when the box is empty, focus moves to the house
    ''' number. Exceptions are swallowed.
    ''' </summary>
    Private Sub txtILLDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtILLDATE.KeyDown
        Dim ds As DataSet
        Dim pILLDATE As Date
        Dim aDate As Date
        Dim [cDate] As String

        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtILLDATE.Text.Replace("/", "").Replace("_", "") = "" Then
                    ' The text converts to a Date through the current culture. Taking away 543
                    ' years gives the year used in the database, so a typed year of 2567 becomes
                    ' 2024 and cDate becomes "20240115".
                    pILLDATE = txtILLDATE.Text
                    aDate = pILLDATE.AddYears(-543)
                    [cDate] = aDate.ToString("yyyyMMdd")

                    'ใส่ตารางบุคคล
                    ds = Lc_Business.SELECT_TABLE("BIRTH ", "m_person", " WHERE PID = '" & EscapeSql(ModVariable.pPID) & "' AND BIRTH >= '" & [cDate] & "'  ")
                    ' A row here means the stored birth date is on or after the illness date, so
                    ' the illness date is rejected.
                    If ds.Tables(0).Rows.Count > 0 Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง วันที่ป่วยน้อยกว่าวันเกิด!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtILLDATE.Clear()
                        CheckData()
                        Exit Sub
                    End If

                    ' The birth-date query runs before CheckDate. A date the implicit conversion
                    ' cannot parse throws before CheckDate is reached, and the empty catch
                    ' swallows it.
                    If Not ModEnCrypt.CheckDate(txtILLDATE.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtILLDATE.Clear()
                        txtILLDATE.Select()
                        CheckData()
                        Exit Sub
                    End If
                    aDate = txtILLDATE.Text
                    pILLDATE = aDate.AddYears(-543)
                    ' CheckDateToday gets the shifted yyyyMMdd string, the same form that was
                    ' compared with BIRTH above.
                    If Not ModEnCrypt.CheckDateToday(pILLDATE.ToString("yyyyMMdd")) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtILLDATE.Clear()
                        txtILLDATE.Select()
                        CheckData()
                        Exit Sub
                    End If
                End If

                CheckData()
                txtHOUSE.Select()

            End If
        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Runs the same three checks as the Enter handler when focus leaves the box, so a date entered
    ''' without pressing Enter is still checked. On failure it does not select the box again. Unlike
    ''' the key handler, it has no try block.
    ''' </summary>
    Private Sub txtILLDATE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtILLDATE.Leave
        Dim ds As DataSet
        Dim pILLDATE As Date
        Dim aDate As Date
        Dim [cDate] As String

        If Not txtILLDATE.Text.Replace("/", "").Replace("_", "") = "" Then
            pILLDATE = txtILLDATE.Text
            aDate = pILLDATE.AddYears(-543)
            [cDate] = aDate.ToString("yyyyMMdd")

            'ใส่ตารางบุคคล
            ds = Lc_Business.SELECT_TABLE("BIRTH ", "m_person", " WHERE PID = '" & EscapeSql(ModVariable.pPID) & "' AND BIRTH >= '" & [cDate] & "'  ")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง วันที่ป่วยน้อยกว่าวันเกิด!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtILLDATE.Clear()
                CheckData()
                Exit Sub
            End If


            If Not ModEnCrypt.CheckDate(txtILLDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtILLDATE.Clear()
                CheckData()
                Exit Sub
            End If
            aDate = txtILLDATE.Text
            pILLDATE = aDate.AddYears(-543)
            If Not ModEnCrypt.CheckDateToday(pILLDATE.ToString("yyyyMMdd")) Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtILLDATE.Clear()
                CheckData()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub cmdILLDATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdILLDATE.Click
        ' Only shows the picker. Its own events below copy the chosen date into txtILLDATE.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker's date is written as dd/MM/yyyy. That text then goes through the same
                ' conversion and 543-year shift as typed input when it is checked.
                txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On losing focus the date is copied again and focus jumps to the house number.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtHOUSE.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Ticking the box copies the service date held in sDATE_SERV into the illness date, and
    ''' unticking clears it. Neither path runs the birth-date or today checks of the date handlers.
    ''' </summary>
    Private Sub chkDateToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDateToday.Click
        If chkDateToday.Checked = True Then
            txtILLDATE.Text = sDATE_SERV
        Else
            txtILLDATE.Text = ""
        End If
        CheckData()

    End Sub

    ''' <summary>
    ''' Clears the address and the other two address checkboxes. When the box is ticked, it loads
    ''' the household address for hHID from m_home, mirrors each value into its ModVariable field
    ''' and combo box, then rebinds the combos. When it is cleared, the fields stay blank and focus
    ''' returns to the house number.
    ''' </summary>
    Private Sub chkHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHome.Click
        Dim ds As DataSet
        Dim dsPROVINE As DataSet
        Dim dsAMPHUR As DataSet
        Dim dsTambol As DataSet
        chkAddeess1.Checked = False
        chkAddeess2.Checked = False
        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""
        txtHOUSE.Select()
        If chkHome.Checked = True Then
            ds = Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,LATITUDE,LONGITUDE", "m_home", " WHERE HID = '" & EscapeSql(ModVariable.hHID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOUSE")) Then
                    txtHOUSE.Text = ds.Tables(0).Rows(0)("HOUSE").ToString
                    ModVariable.hHOUSE = txtHOUSE.Text
                Else
                    txtHOUSE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("VILLAGE")) Then
                    txtVILLAGE.Text = ds.Tables(0).Rows(0)("VILLAGE").ToString
                    ' The module copy drops the leading zero, so "03" is stored as "3". CheckData
                    ' later pads the text box back to two digits.
                    ModVariable.hVILLAGE = CInt(txtVILLAGE.Text).ToString("#0")

                Else
                    txtVILLAGE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("TAMBON")) Then
                    txtTAMBON.Text = ds.Tables(0).Rows(0)("TAMBON").ToString
                    ModVariable.hTAMBON = txtTAMBON.Text
                    cboTAMBON.SelectedValue = txtTAMBON.Text
                Else
                    txtTAMBON.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("AMPUR")) Then
                    txtAMPUR.Text = ds.Tables(0).Rows(0)("AMPUR").ToString
                    ModVariable.hAMPUR = txtAMPUR.Text
                    cboAMPHUR.SelectedValue = txtAMPUR.Text
                Else
                    txtAMPUR.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("CHANGWAT")) Then
                    txtCHANGWAT.Text = ds.Tables(0).Rows(0)("CHANGWAT").ToString
                    ModVariable.hCHANGWAT = txtCHANGWAT.Text
                    cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Else
                    txtCHANGWAT.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("LATITUDE")) Then
                    txtLATITUDE.Text = ds.Tables(0).Rows(0)("LATITUDE").ToString
                Else
                    txtLATITUDE.Text = Nothing
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("LONGITUDE")) Then
                    txtLONGITUDE.Text = ds.Tables(0).Rows(0)("LONGITUDE").ToString
                Else
                    txtLONGITUDE.Text = Nothing
                End If
            End If
            If Not txtCHANGWAT.Text.Replace("_", "") = "" Then
                ' Rebinds the province list from the grouped lookup table, then selects the loaded
                ' province code again, because assigning a new DataSource resets the selection.
                dsPROVINE = Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboCHANGWAT
                        .DataSource = dsPROVINE.Tables(0)
                        .DisplayMember = "PROVINCE_NAME"
                        .ValueMember = "PROVINCE_ID"
                        .SelectedValue = txtCHANGWAT.Text
                    End With
                End If
            End If

            If Not txtAMPUR.Text.Replace("_", "") = "" Then
                ' The district list is filtered by the province code in txtCHANGWAT. The province
                ' step above has to run first for the combos to agree.
                dsAMPHUR = Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm ", "WHERE PROVINCE_ID = '" & EscapeSql(txtCHANGWAT.Text) & "' " & " GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = dsAMPHUR.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"
                        .SelectedValue = txtAMPUR.Text
                    End With
                Else
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If
            End If
            If Not txtTAMBON.Text.Replace("_", "") = "" Then
                ' The subdistrict list needs both the province and district codes, so it is bound
                ' last.
                dsTambol = Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & EscapeSql(txtCHANGWAT.Text) & "' " & "AND AMPHUR_ID = '" & EscapeSql(txtAMPUR.Text) & "' " & "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = dsTambol.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedValue = txtTAMBON.Text
                    End With
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
            End If

            ' After a home address is loaded, focus skips the address fields and goes to the
            ' patient status.
            txtPTSTATUS.Select()
        Else
            txtHOUSE.Text = ""
            txtVILLAGE.Text = ""
            txtTAMBON.Text = ""
            txtAMPUR.Text = ""
            txtCHANGWAT.Text = ""
            txtHOUSE.Select()
        End If
        CheckData()

    End Sub

    ''' <summary>
    ''' Enter rechecks the form and moves focus along the address: house number to village, then to
    ''' province. The Leave handlers below recheck the form whenever focus leaves any of these
    ''' boxes.
    ''' </summary>
    Private Sub txtHOUSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtVILLAGE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHOUSE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOUSE.Leave
        CheckData()
    End Sub

    Private Sub txtVILLAGE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLAGE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtCHANGWAT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVILLAGE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVILLAGE.Leave
        CheckData()
    End Sub

    Private Sub txtTAMBON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTAMBON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtLATITUDE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTAMBON_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTAMBON.Leave
        CheckData()
    End Sub

    Private Sub cboTAMBON_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTAMBON.SelectionChangeCommitted
        ' A committed pick in the subdistrict list writes its code into the text box, which is the
        ' field CheckData tests.
        txtTAMBON.Text = cboTAMBON.SelectedValue
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter on the district moves to the subdistrict, and Enter there moves on to the latitude
    ''' box.
    ''' </summary>
    Private Sub txtAMPUR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMPUR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtTAMBON.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtAMPUR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMPUR.Leave
        CheckData()
    End Sub


End Class
