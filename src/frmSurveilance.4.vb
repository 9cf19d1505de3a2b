' Handles the input controls of the surveillance form: cascading province, district and
' subdistrict pickers, patient status, complication, organism and provider codes, map coordinates,
' and a pop-up organism list. Each code has a text box and a combo box or label that mirror each
' other. They are kept in step on Enter, on Leave and on a committed combo choice, and most
' handlers then call CheckData. Lookups go through ClsBusiness.Lc_Business.SELECT_TABLE with WHERE
' clauses built from control text passed through EscapeSqlText, and the map button and organism
' list write their results into the same fields a user types into.
Imports System.Data
Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns any value into text for a single-quoted SQL literal. Concatenating with an empty
    ''' string converts the value, with Nothing giving an empty string, then each backslash and each
    ''' single quote is doubled; for example O'Brien\x becomes O''Brien\\x.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        Return Replace(Replace("" & value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Copies the chosen district code into txtAMPUR, then reloads the subdistrict combo with the
    ''' subdistricts of that province and district from l_cat, selecting the first one.
    ''' </summary>
    Private Sub cboAMPHUR_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAMPHUR.SelectionChangeCommitted
        Dim DS As DataSet

        txtAMPUR.Text = cboAMPHUR.SelectedValue

        ' GROUP BY on id and name returns each subdistrict once even when l_cat holds several rows
        ' for it.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & EscapeSqlText(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & EscapeSqlText(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
        With cboTAMBON
            If DS.Tables(0).Rows.Count > 0 Then
                .DataSource = DS.Tables(0)
                .DisplayMember = "TAMBOL_NAME"
                .ValueMember = "TAMBOL_ID"
                .SelectedIndex = 0
            Else
                ' The binding is dropped before Items.Clear because the item list of a bound combo
                ' cannot be edited directly; the combo then shows nothing.
                .DataSource = Nothing
                .Items.Clear()
            End If
        End With

        Call CheckData()
    End Sub

    ''' <summary>
    ''' Enter pushes the typed province code into the combo, runs CheckData and moves on to the
    ''' district text box; exceptions raised inside are swallowed.
    ''' </summary>
    Private Sub txtCHANGWat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHANGWAT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Call CheckData()
                txtAMPUR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave performs the same sync without moving focus, so tabbing away also keeps the combo in
    ''' step with the text box.
    ''' </summary>
    Private Sub txtCHANGWat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHANGWAT.Leave
        cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Mirrors the district handler one level up: the province code goes into txtCHANGWAT and the
    ''' district combo is refilled from l_catm, filtered by province only.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCHANGWAT.SelectionChangeCommitted
        Dim DS As DataSet

        txtCHANGWAT.Text = cboCHANGWAT.SelectedValue

        DS = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm ", "WHERE PROVINCE_ID = '" & EscapeSqlText(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
        With cboAMPHUR
            If DS.Tables(0).Rows.Count > 0 Then
                .DataSource = DS.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                .SelectedIndex = 0
            Else
                .DataSource = Nothing
                .Items.Clear()
            End If
        End With
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Fills the latitude and longitude boxes, preferring coordinates already stored for the
    ''' person's home and falling back to the map dialog.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMap.Click
        Dim obj As Object
        Dim DS As DataSet
        Dim DS1 As DataSet
        Dim wf As frmGoogleMaps

        ' pPID picks the person row, whose HID links to the home row in m_home.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("HID", "m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "'")
        If DS.Tables(0).Rows.Count > 0 Then
            obj = DS.Tables(0).Rows(0).Item("HID")
            ' IFNULL(...,'') <> '' skips homes whose latitude or longitude is NULL or empty, so a
            ' stored row counts only when both values are present.
            DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("LATITUDE,LONGITUDE", "m_home", "WHERE HID = '" & EscapeSqlText(obj) & "' AND IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '' ")
            If DS1.Tables(0).Rows.Count > 0 Then
                txtLATITUDE.Text = DS1.Tables(0).Rows(0).Item("LATITUDE")
                txtLONGITUDE.Text = DS1.Tables(0).Rows(0).Item("LONGITUDE")
            Else
                ' With no stored coordinates, the three combo texts are joined into an address in
                ' vHomeAddress before the modal dialog opens. ShowDialog blocks, so vLatitude and
                ' vLongitude are read only after it closes, and all three shared values are then
                ' cleared so the next call starts empty.
                vHomeAddress = "ต." & cboTAMBON.Text & " อ." & cboAMPHUR.Text & " จ." & cboCHANGWAT.Text
                wf = New frmGoogleMaps()
                wf.ShowDialog()
                vHomeAddress = ""
                txtLATITUDE.Text = vLatitude.ToString
                txtLONGITUDE.Text = vLongitude.ToString
                vLatitude = ""
                vLongitude = ""
            End If
        Else
            ' Same dialog path as above, taken when the person has no row in m_person.
            vHomeAddress = "ต." & cboTAMBON.Text & " อ." & cboAMPHUR.Text & " จ." & cboCHANGWAT.Text
            wf = New frmGoogleMaps()
            wf.ShowDialog()
            vHomeAddress = ""
            txtLATITUDE.Text = vLatitude.ToString
            txtLONGITUDE.Text = vLongitude.ToString
            vLatitude = ""
            vLongitude = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus from latitude to longitude, and from longitude on to the status field
    ''' below.
    ''' </summary>
    Private Sub txtLATITUDE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Enter Then
                txtLONGITUDE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLONGITUDE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Enter Then
                txtPTSTATUS.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Enter, status code 2 enables and focuses the death date field and its button; any other
    ''' code disables both and skips ahead to the complication field.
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
    ''' Each status option writes its code (1, 2, 3 or 9) into txtPTSTATUS only when the click
    ''' leaves it checked, then reruns CheckData and moves to the complication field.
    ''' </summary>
    Private Sub optPTSTATUS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS1.Click
        If optPTSTATUS1.Checked = True Then
            txtPTSTATUS.Text = "1"
        End If
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub

    Private Sub optPTSTATUS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS2.Click
        If optPTSTATUS2.Checked = True Then
            txtPTSTATUS.Text = "2"
        End If
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub

    Private Sub optPTSTATUS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS3.Click
        If optPTSTATUS3.Checked = True Then
            txtPTSTATUS.Text = "3"
        End If
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub

    Private Sub optPTSTATUS9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPTSTATUS9.Click
        If optPTSTATUS9.Checked = True Then
            txtPTSTATUS.Text = "9"
        End If
        Call CheckData()
        txtCOMPLICATION.Select()
    End Sub

    ''' <summary>
    ''' Underscores are stripped before the empty test, so a field holding only '_' placeholders
    ''' counts as blank and is not validated. A code failing CheckCOMPLICATION shows an error and
    ''' exits before focus moves, keeping the user on the field; a valid one selects the matching
    ''' combo entry.
    ''' </summary>
    Private Sub txtCOMPLICATION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMPLICATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCOMPLICATION.Text.Replace("_", "") <> "" Then
                    If Not CheckCOMPLICATION(txtCOMPLICATION.Text) Then
                        MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
                    End If
                End If
                txtORGANISM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same check runs on Leave, but focus has already moved, so an invalid code only produces
    ''' the message.
    ''' </summary>
    Private Sub txtCOMPLICATION_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMPLICATION.Leave
        If txtCOMPLICATION.Text.Replace("_", "") <> "" Then
            If Not CheckCOMPLICATION(txtCOMPLICATION.Text) Then
                MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the complication pattern with CheckCORANISM; a valid code fills lblORGANISM with the
    ''' name from SELECT_NAME_ORGANISM, and Enter then moves to the provider field.
    ''' </summary>
    Private Sub txtORGANISm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtORGANISM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtORGANISM.Text.Replace("_", "") <> "" Then
                    If Not CheckCORANISM(txtORGANISM.Text) Then
                        MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        lblORGANISM.Text = ClsBusiness.Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
                    End If
                End If
                txtPROVIDER.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtORGANISm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtORGANISM.Leave
        If txtORGANISM.Text.Replace("_", "") <> "" Then
            If Not CheckCORANISM(txtORGANISM.Text) Then
                MessageBox.Show("บันทึกข้อมูลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                lblORGANISM.Text = ClsBusiness.Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the Leave handler, Enter validates even an empty code. An invalid code has its text
    ''' selected and exits before CheckData; the inner Try swallows errors from the check or the
    ''' combo assignment and still falls through to CheckData and the save button.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If (CheckPROVIDER(txtPROVIDER.Text)) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Call CheckData()
                cmdSAVE.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty provider skips validation and goes straight to CheckData; an invalid one exits
    ''' before CheckData runs.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If (CheckPROVIDER(txtPROVIDER.Text)) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Syncs in the opposite direction, from the chosen combo entry back into the provider text
    ''' box.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Toggles the organism pick list. When hidden, the active organisms (STATUS '1') for the code
    ''' in lblCODE506 are loaded, and the list is shown only for two or more rows, so with zero or
    ''' one row it is cleared and stays hidden; when visible, the click just hides it.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim DS As DataSet

        If ListView5.Visible = False Then

            DS = ClsBusiness.Lc_Business.SELECT_TABLE("CODE_NEW,NAMEORG,STATUS", "l_surveillance_orga", " WHERE CODE = '" & EscapeSqlText(lblCODE506.Text) & "' AND STATUS = '1'")
            If DS.Tables(0).Rows.Count > 1 Then
                ListView5.Visible = True
                Call Displaydata5(DS)
            Else
                ListView5.Items.Clear()
            End If
        Else
            ListView5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView5 from the first table of ds: CODE_NEW becomes the item text and NAMEORG its
    ''' first subitem, with '-' for a NULL in either, and rows whose STATUS is '0' are tinted pink.
    ''' BeginUpdate and EndUpdate wrap the loop so the list redraws once.
    ''' </summary>
    Private Sub Displaydata5(ByVal ds As DataSet)
        Dim DR As DataRow
        Dim item As ListViewItem
        Dim VI As Integer

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            With ds.Tables(0)
                For VI = 0 To .Rows.Count - 1
                    DR = .Rows(VI)

                    If Not IsDBNull(DR!CODE_NEW) Then

                        item = ListView5.Items.Add(DR!CODE_NEW)

                    Else
                        item = ListView5.Items.Add("-")
                    End If

                    If Not IsDBNull(DR!NAMEORG) Then

                        item.SubItems.Add(DR!NAMEORG)

                    Else
                        item.SubItems.Add("-")
                    End If

                    If DR!STATUS = "0" Then
                        item.BackColor = Color.LightPink
                    End If

                Next
            End With
            ListView5.EndUpdate()

        Catch ex As Exception
            ' Any failure while filling is reported under the title Error002 and the method
            ' returns.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies each selected item's code into txtORGANISM and its name into lblORGANISM; with
    ''' several selected, the last one wins. With nothing selected the loop body never runs and both
    ''' fields keep their values.
    ''' </summary>
    Private Sub ListView5Action()
        Dim I As Integer
        Dim lvi As ListViewItem


        For I = 0 To ListView5.SelectedItems.Count - 1
            lvi = ListView5.SelectedItems(I)

            txtORGANISM.Text = lvi.SubItems(0).Text
            lblORGANISM.Text = lvi.SubItems(1).Text

        Next

    End Sub

    ''' <summary>
    ''' A click or Enter copies the selection and closes the list, while a plain selection change
    ''' only copies it.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False

    End Sub

    ''' <summary>
    ''' ItemSelectionChanged fires on selection and deselection alike, so moving through the list
    ''' with arrow keys updates the fields while it stays open.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()

    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
