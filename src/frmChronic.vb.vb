' The form lists chronic-disease records in a ListView, lets the user pick one to edit, and checks
' the diagnosis date and the other required fields. DisplayData turns a result set into list rows
' and also builds a report table in dsRpt. Selecting a row goes through ListView1Action, which
' looks up the person in m_person, loads the record from m_chronic into the edit boxes, and then
' calls CheckData to colour the required fields and set chkData. Dates are stored as Gregorian
' yyyyMMdd strings and shown with 543 added to the year. The date-entry handlers subtract 543
' again before comparing with today. Form-level fields such as tmpROWID, tmpPID, tmpCID, chkData
' and dsRpt carry values between these steps.
Imports ThaiIDCard
Imports GemCard
Imports MySql.Data.MySqlClient
Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

#Region "SHOW_DATA"
    ''' <summary>
    ''' Fills ListView1 with one item per row of the first table in ds. It builds a parallel report
    ''' row for each one in dtRpt and publishes that table through dsRpt. Null columns show "-" or a
    ''' blank cell, so every item keeps the same column layout.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strSQL As String = ""
        Dim field1, field2 As DataColumn
        Dim field3 As DataColumn
        Dim field4 As DataColumn
        Dim field5 As DataColumn
        Dim field6 As DataColumn
        Dim field7 As DataColumn
        Dim field8, field9, field10, field11, field12, field13 As DataColumn
        Dim aCID() As String = Nothing
        Dim i, j As Integer
        Dim strID As String = ""
        Dim strItemPrevious As String = ""
        Dim strItem As String = ""
        Dim iRows As DataRow
        Dim dt As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Dim strYear As String = Nothing
        Dim strCID As String
        Dim strHN As String = Nothing
        Dim strDateDiag As String = Nothing
        Dim strChronic As String = ""
        Dim rptRows As DataRow
        Dim dtRpt As DataTable
        Dim iPID As String
        Dim strAge As String
        Dim PreFix As Integer = 0
        Dim hName, dateDiag, dateDisch, chronic, typedisch, dateserv, typeservice As String
        iPID = ""
        j = 0
        strAge = ""
        strYear = ""
        strHN = ""
        hName = ""
        strDateDiag = ""
        strChronic = ""
        ' The report table has thirteen string columns, FIELD1 to FIELD13, but the loop below
        ' fills only FIELD1 to FIELD10.
        dtRpt = New DataTable
        dtRpt.Clear()

        field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        field5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        field9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        field10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        field11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        field12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        field13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dtRpt.Columns.Add(field1)
        dtRpt.Columns.Add(field2)
        dtRpt.Columns.Add(field3)
        dtRpt.Columns.Add(field4)
        dtRpt.Columns.Add(field5)
        dtRpt.Columns.Add(field6)
        dtRpt.Columns.Add(field7)
        dtRpt.Columns.Add(field8)
        dtRpt.Columns.Add(field9)
        dtRpt.Columns.Add(field10)
        dtRpt.Columns.Add(field11)
        dtRpt.Columns.Add(field12)
        dtRpt.Columns.Add(field13)

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while items are added. The matching EndUpdate runs
            ' after the loop.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                iRows = ds.Tables(0).Rows(i)

                ' This is the 1-based position of the row in the result, converted to a string. It
                ' is written to FIELD3 of the report.
                iPID = i + 1
                Dim lvi As ListViewItem
                If Not IsDBNull(iRows("ROWID")) Then
                    ' ROWID must stay in the first column and PID in the second, because
                    ' ListView1Action reads SubItems(0) and SubItems(1) to find the selected
                    ' record.
                    lvi = ListView1.Items.Add(iRows("ROWID"))
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(iRows("PID")) Then
                    lvi.SubItems.Add(iRows("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(iRows("HN")) Then
                    lvi.SubItems.Add(iRows("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(iRows("DATE_DIAG")) Then
                    If iRows("DATE_DIAG") <> "" Then
                        ' The stored year is a Gregorian four-digit string, and adding 543 turns
                        ' it into a number. For example, "20230115" becomes 2566 & "0115", giving
                        ' "25660115", which is then parsed as yyyyMMdd.
                        Dim datediag1 As String = (iRows("DATE_DIAG").ToString.Substring(0, 4) + 543) & iRows("DATE_DIAG").ToString.Substring(4, 4)
                        Dim d As Date = Date.ParseExact(datediag1, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate is given the shifted date as dd/MM/yyyy. If it rejects the
                        ' date, the cell shows an error text instead of the date.
                        If CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                            Dim dx As Date = Date.ParseExact((iRows("DATE_DIAG").ToString.Substring(0, 4) + 543) & iRows("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            strDateDiag = dx.ToString("d MMM yyyy")
                            lvi.SubItems.Add(strDateDiag)
                        Else
                            lvi.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        strDateDiag = ""
                        lvi.SubItems.Add("-")
                    End If
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(iRows("CHRONIC")) Then
                    ' When vICD10TH is "1", the code is shown with its Thai description (DESC_T);
                    ' otherwise the English one (DESC_E) is used. The same text goes to FIELD9 of
                    ' the report.
                    If vICD10TH = "1" Then
                        Dim strICD As String = iRows("CHRONIC") & " (" & iRows("DESC_T") & ")"
                        strChronic = strICD
                        lvi.SubItems.Add(strChronic)
                    Else
                        Dim strICD As String = iRows("CHRONIC") & " (" & iRows("DESC_E") & ")"
                        strChronic = strICD
                        lvi.SubItems.Add(strChronic)
                    End If
                Else
                    strChronic = ""
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(iRows("TYPEDISCH")) Then
                    lvi.SubItems.Add(iRows("TYPEDISCH"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(iRows("DATE_DISCH")) Then
                    If iRows("DATE_DISCH") <> "" Then
                        ' The validity check here parses the raw stored value, while the displayed
                        ' value has the year shifted by 543.
                        Dim h As Date = Date.ParseExact(iRows("DATE_DISCH"), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(h.ToString("dd/MM/yyyy")) = True Then
                            lvi.SubItems.Add((Date.ParseExact((iRows("DATE_DISCH").ToString.Substring(0, 4) + 543) & iRows("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                        Else
                            lvi.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(iRows("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is yyyyMMddHHmmss. The first four digits get 543 added and the
                        ' remaining ten digits are appended, so "20230115083000" becomes
                        ' "25660115083000". If parsing fails, the cell is left blank.
                        lvi.SubItems.Add((Date.ParseExact(iRows("D_UPDATE").ToString.Substring(0, 4) + 543 & iRows("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        lvi.SubItems.Add("")
                    End Try
                    lvi.SubItems.Add("")
                Else
                    lvi.SubItems.Add("")
                End If

                ' The colour checks run in a fixed order and each later match overrides the
                ' earlier one. Priority is therefore Orange (STATUS_AF_X "0"), then Yellow
                ' (TYPEDISCH not "03"), then LightPink (TYPEAREA "4"), then the MintCream of even
                ' rows. For example, a row with TYPEAREA "4" and TYPEDISCH "01" ends up yellow.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                If Not IsDBNull(iRows("TYPEAREA")) Then
                    If iRows("TYPEAREA") = "4" Then
                        lvi.BackColor = Color.LightPink
                    End If
                End If
                If Not IsDBNull(iRows("TYPEDISCH")) Then
                    If iRows("TYPEDISCH") <> "03" Then
                        lvi.BackColor = Color.Yellow
                    End If
                End If
                If Not IsDBNull(iRows("STATUS_AF_X")) Then
                    If iRows("STATUS_AF_X") = "0" Then
                        lvi.BackColor = Color.Orange
                    End If
                End If

                ' dsRpt is emptied on every pass, and dtRpt is added once after the loop, so dsRpt
                ' ends up holding only this table.
                dsRpt.Tables.Clear()
                rptRows = dtRpt.NewRow
                ' The unit name from vHname has its abbreviation replaced by the full wording
                ' before it goes into the report header.
                rptRows("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rptRows("FIELD2") = iRows("PID")
                rptRows("FIELD3") = iPID
                rptRows("FIELD4") = strDateDiag
                rptRows("FIELD5") = iRows("HN")
                rptRows("FIELD6") = strAge
                rptRows("FIELD7") = PreFix.ToString()
                rptRows("FIELD8") = strYear
                rptRows("FIELD9") = strChronic
                rptRows("FIELD10") = iRows("TYPEDISCH")
                dtRpt.Rows.Add(rptRows)
            Next
            dsRpt.Tables.Add(dtRpt)

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' When RadioButton2 is selected, a service date is required before ShowData runs. tmpShowData
    ''' is set first so ShowData can see that the request came from this button.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        If RadioButton2.Checked = True Then
            ' The masked text box keeps "/" and "_" placeholders, so they are stripped to tell
            ' whether anything was typed.
            If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
                MessageBox.Show("กำหนดวันที่ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        tmpShowData = True
        ShowData()
    End Sub

    ''' <summary>
    ''' Loads the selected list item into the edit controls and switches the buttons to edit mode
    ''' (Save and Delete on, Add off).
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        Dim dst As DataSet
        ' If several items are selected, the last one wins for both tmpROWID and tmpPID.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim Item As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = Item.SubItems(0).Text
            tmpPID = Item.SubItems(1).Text
        Next

        ' The chronic fields are cleared first so that values from a previously selected record do
        ' not remain when the new record lacks them.
        Call ClearDataCHRONIC()

        If tmpPID <> "" Then
            txtPID.Text = tmpPID
            Try
                ' The person lookup excludes rows with STATUS_AF '8' and uses the escaped PID.
                ' Exactly one match is needed to set tmpCID and run SearchData.
                dst = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If dst.Tables(0).Rows.Count = 1 Then
                    tmpCID = dst.Tables(0).Rows(0)("CID").ToString
                    Call SearchData()
                Else
                    If dst.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' If no person is found, the form is cleared and the method returns, so
                        ' the m_chronic record is not loaded.
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Call ClearData()
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try


        End If

        If tmpROWID <> "" Then
            Dim ds1 As DataSet
            ds1 = New DataSet

            ds1 = ClsBusiness.Lc_Business.SELECT_DATA("m_chronic", "WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds1.Tables(0).Rows(0)("DATE_DIAG")) Then
                    If ds1.Tables(0).Rows(0)("DATE_DIAG") <> "" Then
                        ' The stored Gregorian yyyyMMdd is shown as a Buddhist-era dd/MM/yyyy. For
                        ' example, "20230115" becomes "15/01/2566", which is the form the date
                        ' handlers below expect to read back.
                        txtDATE_DIAG.Text = (Date.ParseExact((ds1.Tables(0).Rows(0)("DATE_DIAG").ToString.Substring(0, 4) + 543) & ds1.Tables(0).Rows(0)("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("CHRONIC")) Then
                    txtCHRONIC.Text = ds1.Tables(0).Rows(0)("CHRONIC")
                    ' The description is looked up using the icdTHAI setting, so its language
                    ' follows that setting rather than vICD10TH.
                    txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("HOSP_DX")) Then
                    txtHOSP_DX.Text = ds1.Tables(0).Rows(0)("HOSP_DX")
                    lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("HOSP_RX")) Then
                    txtHOSP_RX.Text = ds1.Tables(0).Rows(0)("HOSP_RX")
                    lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("DATE_DISCH")) Then
                    If ds1.Tables(0).Rows(0)("DATE_DISCH") <> "" Then
                        txtDATE_DISCH.Text = (Date.ParseExact((ds1.Tables(0).Rows(0)("DATE_DISCH").ToString.Substring(0, 4) + 543) & ds1.Tables(0).Rows(0)("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("TYPEDISCH")) Then
                    txtTYPEDISCH.Text = ds1.Tables(0).Rows(0)("TYPEDISCH")
                    cboTYPEDISCH.SelectedValue = txtTYPEDISCH
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0)("CODE_ID")) Then
                    lblErrorCode.Text = ds1.Tables(0).Rows(0)("CODE_ID")
                    ' CODE_ID is shown as the error code, and LoadValidateResult is given that
                    ' code.
                    LoadValidateResult(lblErrorCode.Text)
                End If
            End If
        End If
        ' CheckData runs after the fields are filled, so the required-field colours and chkData
        ' reflect the loaded record. It also sets cboTYPEDISCH from the text of txtTYPEDISCH.
        Call CheckData()
        cmdAdd.Enabled = False
        cmdSave.Enabled = True
        cmdDel.Enabled = True
        txtDATE_DIAG.Select()
    End Sub

    ''' <summary>
    ''' Sets chkData to False if any of the diagnosis date, chronic code or discharge type is empty,
    ''' and marks each empty field light pink. A filled date is shown light yellow, while the other
    ''' filled fields go back to the window colour.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        If txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") = "" Then
            txtDATE_DIAG.BackColor = Color.LightPink
            chkData = False
        Else
            txtDATE_DIAG.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If txtCHRONIC.Text = "" Then
            txtCHRONIC.BackColor = Color.LightPink
            chkData = False
        Else
            txtCHRONIC.BackColor = SystemColors.Window
        End If
        If txtTYPEDISCH.Text.Replace("_", "") = "" Then
            txtTYPEDISCH.BackColor = Color.LightPink
            chkData = False
        Else
            txtTYPEDISCH.BackColor = SystemColors.Window
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
        End If

    End Sub

    ''' <summary>
    ''' On Enter, a non-empty diagnosis date must pass CheckDate and must not be later than today;
    ''' otherwise it is cleared and focus stays on it. An empty or valid date moves focus to
    ''' txtCHRONIC after CheckData.
    ''' </summary>
    Private Sub txtDATE_DIAG_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DIAG.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_DIAG.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DIAG.Clear()
                        txtDATE_DIAG.BackColor = Color.LightPink
                        txtDATE_DIAG.Select()
                        Exit Sub
                    Else
                        ' The typed date is Buddhist era, so 543 years are subtracted before
                        ' comparing with today. For example, "15/01/2566" becomes 2023-01-15 and
                        ' is passed as "20230115".
                        Dim d1 As Date = CDate(txtDATE_DIAG.Text)
                        Dim d As Date = d1.AddYears(-543)
                        If CheckDateToday(d.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DIAG.Clear()
                            txtDATE_DIAG.BackColor = Color.LightPink
                            txtDATE_DIAG.Select()
                            Exit Sub
                        End If
                    End If
                End If
                Call CheckData()
                txtCHRONIC.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two checks when focus leaves the box, clearing an invalid date. It does not
    ''' move focus or call CheckData.
    ''' </summary>
    Private Sub txtDATE_DIAG_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_DIAG.Leave
        If txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_DIAG.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DIAG.Clear()
                txtDATE_DIAG.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim d1 As Date = CDate(txtDATE_DIAG.Text)
                Dim d As Date = d1.AddYears(-543)
                If CheckDateToday(d.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_DIAG.Clear()
                    txtDATE_DIAG.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in the picker copies its date into txtDATE_DIAG as dd/MM/yyyy, without the
    ''' 543-year shift used when loading from the database.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker2_LostFocus(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.LostFocus
        ' Leaving the picker copies its value in the same way and moves focus on to the chronic
        ' code.
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtCHRONIC.Select()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Every change to the picker value overwrites the diagnosis date text immediately.
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub
End Class
