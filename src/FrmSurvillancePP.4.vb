' Validates and guides data entry on this form: txtPDX, the illness date, the house address,
' txtPTSTATUS, complication, organism and provider. On Enter, each field's KeyDown handler moves
' focus along a fixed chain: txtILLDATE, txtHOUSE, txtVILLAGE, txtCHANGWAT, txtAMPUR, txtTAMBON,
' latitude, longitude, txtPTSTATUS, then the death date or txtCOMPLICATION, txtORGANISM,
' txtPROVIDER and cmdSave. Most Leave and click handlers call CheckData again, which is the one
' place that colours failing fields pink, sets chkData and enables cmdSave. The address combos
' cascade: a cboCHANGWAT choice reloads cboAMPHUR, and a cboAMPHUR choice reloads cboTAMBON, from
' lookup tables read through SELECT_TABLE.
Imports System.Data
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares a value for embedding between single quotes in the SQL text built below. Nothing
    ''' and DBNull become "", each backslash is doubled, and each single quote is doubled, so O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Re-validates the whole form on every call and recomputes chkData from True. Every failing
    ''' field is turned LightPink, and cmdSave is enabled only when no check fails. Passing fields
    ''' go back to the window colour or to pale yellow.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        Dim cColor As Color
        Dim pDate1, pDate2 As Date
        If Not CheckSURVILLANCE(txtPDX.Text) Then
            txtPDX.BackColor = Color.LightPink
            chkData = False
        Else
            txtPDX.BackColor = SystemColors.Window
        End If

        ' lblCODE506 is refreshed only at the end of this method, so this check sees the label
        ' text left by the previous call.
        If Not Check506(lblCODE506.Text, txtPDX.Text) Then
            lblCODE506.BackColor = Color.LightPink
            chkData = False
        Else
            lblCODE506.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' The masked text strips "/" and "_", so an untouched mask such as "__/__/____" counts as
        ' empty.
        If txtILLDATE.Text.Replace("/", "").Replace("_", "") = "" Then
            txtILLDATE.BackColor = Color.LightPink
            chkData = False
        Else
            pDate1 = CDate(txtILLDATE.Text)
            ' The entered year runs 543 ahead of the year used in tmpDATE_SERV. For example,
            ' 15/03/2567 becomes 2024-03-15, then "20240315", and that string is compared with
            ' tmpDATE_SERV. For fixed-width yyyyMMdd strings, text order matches date order.
            pDate2 = pDate1.AddYears(-543)
            If pDate2.ToString("yyyyMMdd") > tmpDATE_SERV Then
                txtILLDATE.BackColor = Color.LightPink
                chkData = False
            Else
                txtILLDATE.BackColor = Color.FromArgb(255, 255, 128)
            End If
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
            ' Normalises the village number to two digits, so "3" becomes "03". Text that is not
            ' numeric makes CInt throw here.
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

        ' Only 1, 2, 3 and 9 are accepted. A valid value checks the matching option button, and a
        ' rejected value unchecks all four. The death-date controls are disabled first and then
        ' re-enabled only for status "2".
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

        If chkData = False Then
            cmdSave.Enabled = False
        Else
            cmdSave.Enabled = True
        End If


        ' These lookups run on every call, even when validation failed. The syndrome name is
        ' looked up from the code written one line earlier, so the order of these two lines
        ' matters.
        lblCODE506.Text = ClsBusiness.Lc_Business.SELECT_NAME_506(txtPDX.Text)
        lblSYNDROME.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_CODE(txtPDX.Text)
        lblSYNDROME_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty date must parse and must not be later than today or the service date.
    ''' On failure, the box is cleared and keeps focus, and CheckData still runs so the save button
    ''' reflects the cleared field.
    ''' </summary>
    Private Sub txtILLDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtILLDATE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtILLDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtILLDATE.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtILLDATE.Clear()
                        txtILLDATE.Select()
                        Call CheckData()
                        Return
                    Else
                        ' Both the today check and the service-date check use the same 543-year
                        ' shift as CheckData.
                        If Not CheckDateToday(CDate(txtILLDATE.Text).AddYears(-543).ToString("yyyyMMdd")) Or CDate(txtILLDATE.Text).AddYears(-543).ToString("yyyyMMdd") > tmpDATE_SERV Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบันหรือวันที่รับบริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtILLDATE.Clear()
                            txtILLDATE.Select()
                            Call CheckData()
                            Return
                        End If
                    End If
                End If
                Call CheckData()
                txtHOUSE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When focus leaves the field, only the parse check and the today check run. A date after the
    ''' service date is still caught by CheckData's pink marking.
    ''' </summary>
    Private Sub txtILLDATE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtILLDATE.Leave
        If txtILLDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtILLDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtILLDATE.Clear()
                Call CheckData()
                Return
            Else
                If Not CheckDateToday(CDate(txtILLDATE.Text).AddYears(-543).ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtILLDATE.Clear()
                    Call CheckData()
                Else

                End If

            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Only shows the picker. Its handlers below copy the chosen date into txtILLDATE.
    ''' </summary>
    Private Sub cmdILLDATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdILLDATE.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtHOUSE.Select()
    End Sub


    ''' <summary>
    ''' Each change of the picker value overwrites txtILLDATE in dd/MM/yyyy form. No year shift is
    ''' applied here.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtILLDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub


    ''' <summary>
    ''' When checked, fills the illness date from sDATE_SERV, which is read as yyyyMMdd with its
    ''' year raised by 543. For example, "20240315" becomes 2024+543=2567, then "25670315", then
    ''' "15/03/2567". Because "+" binds tighter than "&amp;", the addition happens before the
    ''' concatenation.
    ''' </summary>
    Private Sub chkDateToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDateToday.Click
        If chkDateToday.Checked = True Then
            txtILLDATE.Text = Date.ParseExact(CDbl(sDATE_SERV.Substring(0, 4)) + 543 & sDATE_SERV.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Else
            txtILLDATE.Text = ""
        End If

        Call CheckData()
    End Sub

    ''' <summary>
    ''' When checked, copies the address and coordinates of the household in the hHID field from
    ''' m_home into the text boxes, the combos and the h* fields. Columns that are null are cleared.
    ''' When unchecked, only the five address boxes are cleared and the coordinates stay.
    ''' </summary>
    Private Sub chkHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHome.Click
        Dim dsHOME As DataSet

        If chkHome.Checked = True Then
            dsHOME = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,LATITUDE,LONGITUDE", "m_home", " WHERE HID = '" & SqlText(hHID) & "'")
            If dsHOME.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("HOUSE")) Then
                    txtHOUSE.Text = dsHOME.Tables(0).Rows(0)("HOUSE").ToString
                    hHOUSE = txtHOUSE.Text
                Else
                    txtHOUSE.Text = ""
                End If

                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("VILLAGE")) Then
                    txtVILLAGE.Text = dsHOME.Tables(0).Rows(0)("VILLAGE").ToString
                    ' hVILLAGE is kept without a leading zero, so "03" becomes "3", while the text
                    ' box later gets two digits from CheckData.
                    hVILLAGE = CInt(txtVILLAGE.Text).ToString("#0")
                Else
                    txtVILLAGE.Text = ""
                End If


                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("TAMBON")) Then
                    txtTAMBON.Text = dsHOME.Tables(0).Rows(0)("TAMBON").ToString
                    hTAMBON = txtTAMBON.Text
                    cboTAMBON.SelectedValue = txtTAMBON.Text
                Else
                    txtTAMBON.Text = ""
                End If

                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("AMPUR")) Then
                    txtAMPUR.Text = dsHOME.Tables(0).Rows(0)("AMPUR").ToString
                    hAMPUR = txtAMPUR.Text
                    cboAMPHUR.SelectedValue = txtAMPUR.Text
                Else
                    txtAMPUR.Text = ""
                End If

                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("CHANGWAT")) Then
                    txtCHANGWAT.Text = dsHOME.Tables(0).Rows(0)("CHANGWAT").ToString
                    hCHANGWAT = txtCHANGWAT.Text
                    cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Else
                    txtCHANGWAT.Text = ""
                End If

                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("LATITUDE")) Then
                    txtLATITUDE.Text = dsHOME.Tables(0).Rows(0)("LATITUDE").ToString
                Else
                    txtLATITUDE.Text = ""
                End If

                If Not IsDBNull(dsHOME.Tables(0).Rows(0)("LONGITUDE")) Then
                    txtLONGITUDE.Text = dsHOME.Tables(0).Rows(0)("LONGITUDE").ToString
                Else
                    txtLONGITUDE.Text = ""
                End If

            End If

            txtPTSTATUS.Select()

        Else
            txtHOUSE.Text = ""
            txtVILLAGE.Text = ""
            txtTAMBON.Text = ""
            txtAMPUR.Text = ""
            txtCHANGWAT.Text = ""
            txtHOUSE.Select()
        End If

        Call CheckData()
    End Sub

    ''' <summary>
    ''' This and the following KeyDown handlers act only on Enter: they re-run CheckData, then move
    ''' focus to the next field in the chain. Any exception is swallowed.
    ''' </summary>
    Private Sub txtHOUSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtVILLAGE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHOUSE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOUSE.Leave
        Call CheckData()
    End Sub
    Private Sub txtVILLAGE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLAGE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtCHANGWAT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtVILLAGE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVILLAGE.Leave
        Call CheckData()
    End Sub

    Private Sub txtTAMBON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTAMBON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtLATITUDE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTAMBON_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTAMBON.Leave
        Call CheckData()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, so the code copies the selected id
    ''' into the text box that CheckData validates.
    ''' </summary>
    Private Sub cboTAMBON_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTAMBON.SelectionChangeCommitted
        txtTAMBON.Text = cboTAMBON.SelectedValue
        Call CheckData()
    End Sub
    Private Sub txtAMPUR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMPUR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtTAMBON.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtAMPUR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMPUR.Leave
        Call CheckData()
    End Sub
    ''' <summary>
    ''' Copies the chosen id into txtAMPUR, then reloads cboTAMBON with the entries from l_cat for
    ''' the current txtCHANGWAT and that id. GROUP BY removes duplicate rows. When no rows match,
    ''' the list is emptied.
    ''' </summary>
    Private Sub cboAMPHUR_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAMPHUR.SelectionChangeCommitted
        txtAMPUR.Text = cboAMPHUR.SelectedValue
        Dim DS As DataSet
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat ", "WHERE PROVINCE_ID = '" & SqlText(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & SqlText(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
        If DS.Tables(0).Rows.Count > 0 Then
            With cboTAMBON
                .DataSource = DS.Tables(0)
                .DisplayMember = "TAMBOL_NAME"
                .ValueMember = "TAMBOL_ID"
                ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so
                ' txtTAMBON keeps its old value until the user commits a choice.
                .SelectedIndex = 0
            End With
        Else
            cboTAMBON.DataSource = Nothing
            cboTAMBON.Items.Clear()
        End If
        Call CheckData()
    End Sub
    Private Sub txtCHANGWat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHANGWAT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtAMPUR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCHANGWat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHANGWAT.Leave
        Call CheckData()
    End Sub
    ''' <summary>
    ''' Copies the chosen id into txtCHANGWAT, then reloads cboAMPHUR from l_catm, filtered by
    ''' PROVINCE_ID. cboTAMBON is left as it was until a cboAMPHUR choice is made.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCHANGWAT.SelectionChangeCommitted
        txtCHANGWAT.Text = cboCHANGWAT.SelectedValue
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", "WHERE PROVINCE_ID = '" & SqlText(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
        If DS.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR
                .DataSource = DS.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                .SelectedIndex = 0
            End With
        Else
            cboAMPHUR.DataSource = Nothing
            cboAMPHUR.Items.Clear()
        End If
        Call CheckData()
    End Sub
    ''' <summary>
    ''' Coordinates already saved in m_home for the person's household, found through pPID, are used
    ''' directly, and the map dialog is skipped. Otherwise, the address text is handed to the dialog
    ''' in vHomeAddress before ShowDialog. The results are read from vLatitude and vLongitude after
    ''' it closes, and all three shared values are then reset for the next use.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMap.Click
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HID", "m_person", "WHERE PID = '" & SqlText(pPID) & "'")
        Dim frmGoogleMaps As frmGoogleMaps
        Dim dsMAP As DataSet
        ' This local hHID hides the form-level field used by chkHome_Click, so that field is not
        ' changed here.
        Dim hHID As Object
        If DS.Tables(0).Rows.Count > 0 Then
            hHID = DS.Tables(0).Rows(0)("HID")
            dsMAP = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "m_home", "WHERE HID = '" & SqlText(hHID) & "' AND IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '' ")
            If dsMAP.Tables(0).Rows.Count > 0 Then
                txtLATITUDE.Text = dsMAP.Tables(0).Rows(0)("LATITUDE")
                txtLONGITUDE.Text = dsMAP.Tables(0).Rows(0)("LONGITUDE")
                Return
            End If
        End If
        vHomeAddress = "ต." & cboTAMBON.Text & " อ." & cboAMPHUR.Text & " จ." & cboCHANGWAT.Text
        frmGoogleMaps = New frmGoogleMaps
        frmGoogleMaps.ShowDialog()
        vHomeAddress = ""
        txtLATITUDE.Text = vLatitude.ToString
        txtLONGITUDE.Text = vLongitude.ToString
        vLatitude = ""
        vLongitude = ""

    End Sub
    Private Sub txtLATITUDE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLATITUDE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then txtLONGITUDE.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtLONGITUDE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLONGITUDE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then txtPTSTATUS.Select()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' After validation, status "2" opens the death-date entry and moves focus there. Any other
    ''' status disables it and moves on to txtCOMPLICATION.
    ''' </summary>
    Private Sub txtPTSTATUS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPTSTATUS.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                If txtPTSTATUS.Text = "2" Then
                    txtDATE_DEATH.Enabled = True
                    cmdDATE_DEATH.Enabled = True
                    txtDATE_DEATH.Select()
                Else
                    txtDATE_DEATH.Enabled = False
                    cmdDATE_DEATH.Enabled = False
                    txtCOMPLICATION.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPTSTATUS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPTSTATUS.Leave
        Call CheckData()
    End Sub
    ''' <summary>
    ''' The four option handlers write their code into txtPTSTATUS, so CheckData treats the option
    ''' buttons and the text box as one value.
    ''' </summary>
    Private Sub optPTSTATUS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS1.Click
        If optPTSTATUS1.Checked = True Then txtPTSTATUS.Text = "1"
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub
    Private Sub optPTSTATUS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS2.Click
        If optPTSTATUS2.Checked = True Then txtPTSTATUS.Text = "2"
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub
    Private Sub optPTSTATUS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS3.Click
        If optPTSTATUS3.Checked = True Then txtPTSTATUS.Text = "3"
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub
    Private Sub optPTSTATUS9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS9.Click
        If optPTSTATUS9.Checked = True Then txtPTSTATUS.Text = "9"
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub
    ''' <summary>
    ''' An empty code is allowed and is skipped. A valid code syncs cboCOMPLICATION. An invalid one
    ''' shows an error and returns before focus moves on, so the user stays in the field.
    ''' </summary>
    Private Sub txtCOMPLICATION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMPLICATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCOMPLICATION.Text.Replace("_", "") <> "" Then
                    If CheckCOMPLICATION(txtCOMPLICATION.Text) Then
                        cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
                    Else
                        MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If

                End If
                txtORGANISM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When focus leaves, the same check runs but only warns; focus is not held.
    ''' </summary>
    Private Sub txtCOMPLICATION_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMPLICATION.Leave
        If txtCOMPLICATION.Text.Replace("_", "") <> "" Then
            If CheckCOMPLICATION(txtCOMPLICATION.Text) Then
                cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
            Else
                MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' A valid organism code fills lblORGANISM through a lookup. An invalid code shows an error and
    ''' stops focus from moving on.
    ''' </summary>
    Private Sub txtORGANISm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtORGANISM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtORGANISM.Text.Replace("_", "") <> "" Then
                    If CheckCORANISM(txtORGANISM.Text) Then
                        lblORGANISM.Text = ClsBusiness.Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
                    Else
                        MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If

                End If
                txtPROVIDER.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtORGANISm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtORGANISM.Leave
        If txtORGANISM.Text.Replace("_", "") <> "" Then
            If CheckCORANISM(txtORGANISM.Text) Then
                lblORGANISM.Text = ClsBusiness.Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
            Else
                MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Unlike txtPROVIDER_Leave, Enter validates even empty text. The inner Try swallows any error
    ''' from the check or the combo sync and still runs CheckData, then moves to cmdSave.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Return
                    End If
                Catch ex As Exception

                End Try
                Call CheckData()
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empty text skips the check. An invalid provider shows an error and returns before CheckData,
    ''' so the save button keeps its previous state.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Return
            End If
        End If
        Call CheckData()
    End Sub
End Class
