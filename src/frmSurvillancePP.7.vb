' Loads a stored address of the current person into the form's address fields, keeps the chosen
' syndrome, and copies a date picker into the death-date text box. The checkboxes chkHome,
' chkAddeess1 and chkAddeess2 act as exclusive choices: a click on either address box unchecks the
' others and clears the address boxes. If the box is now checked, it reads one m_address row for
' pPID and copies its values into the text boxes and the h-prefixed fields. It then rebinds the
' province, district and tambon combo boxes in that order, because each later lookup filters on
' codes from the earlier text boxes. Both address handlers end by calling CheckData, and every
' value placed inside a quoted SQL literal goes through SqlQuote first.
Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes a value safe to put inside a single-quoted SQL literal by doubling backslashes and
    ''' single quotes, so O'Neil becomes O''Neil and a\b becomes a\\b. A Nothing input gives an
    ''' empty string, so the query still gets a well-formed literal.
    ''' </summary>
    Private Function SqlQuote(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills the address from the m_address row with ADDRESSTYPE '2'; chkAddeess2_Click below is
    ''' the same flow for ADDRESSTYPE '1'.
    ''' </summary>
    Private Sub chkAddeess1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddeess1.Click


        ' Unchecks the other two choices and blanks the fields first, so a person with no matching
        ' row ends up with empty boxes rather than the previous address.
        chkHome.Checked = False
        chkAddeess2.Checked = False

        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""
        txtHOUSE.Select()

        If chkAddeess1.Checked = True Then
            Dim SQL As String

            Dim sqlCHW, sqlAMP, sqlTAM As String
            Dim ds, dsCHW, dsAMP, dsTAM As DataSet
            Dim VILLAGE As Integer
            SQL = "HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT"
            ' Only the first returned row is used. A column holding DBNull leaves its text box
            ' empty and its h-field unchanged.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(SQL, "m_address", " WHERE PID = '" & SqlQuote(pPID) & "' AND  ADDRESSTYPE = '2' ")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOUSENO")) Then
                    txtHOUSE.Text = ds.Tables(0).Rows(0)("HOUSENO").ToString
                    hHOUSE = txtHOUSE.Text
                Else
                    txtHOUSE.Text = ""
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("VILLAGE")) Then
                    txtVILLAGE.Text = ds.Tables(0).Rows(0)("VILLAGE").ToString
                    ' The village text is converted to Integer and formatted with "#0", so a
                    ' stored "05" is kept in hVILLAGE as "5" while the text box still shows "05".
                    VILLAGE = txtVILLAGE.Text
                    hVILLAGE = VILLAGE.ToString("#0")
                Else
                    txtVILLAGE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("TAMBON")) Then
                    txtTAMBON.Text = ds.Tables(0).Rows(0)("TAMBON").ToString
                    hTAMBON = txtTAMBON.Text
                    cboTAMBON.SelectedValue = txtTAMBON.Text
                Else
                    txtTAMBON.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("AMPUR")) Then
                    txtAMPUR.Text = ds.Tables(0).Rows(0)("AMPUR").ToString
                    hAMPUR = txtAMPUR.Text
                    cboAMPHUR.SelectedValue = txtAMPUR.Text
                Else
                    txtAMPUR.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("CHANGWAT")) Then
                    txtCHANGWAT.Text = ds.Tables(0).Rows(0)("CHANGWAT").ToString
                    hCHANGWAT = txtCHANGWAT.Text
                    cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Else
                    txtCHANGWAT.Text = ""
                End If
            End If

            ' Removing underscores makes a box that holds only mask placeholders count as empty,
            ' so no lookup runs for it.
            If txtCHANGWAT.Text.Replace("_", "") <> "" Then
                sqlCHW = "PROVINCE_ID,PROVINCE_NAME "
                ' Binds the full province list; SelectedValue is set again after DataSource and
                ' ValueMember because the earlier assignment happened before the list was rebound.
                dsCHW = ClsBusiness.Lc_Business.SELECT_TABLE(sqlCHW, "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboCHANGWAT
                        .DataSource = dsCHW.Tables(0)
                        .DisplayMember = "PROVINCE_NAME"
                        .ValueMember = "PROVINCE_ID"
                        .SelectedValue = txtCHANGWAT.Text
                    End With
                End If
            End If

            If txtAMPUR.Text.Replace("_", "") <> "" Then
                sqlAMP = "AMPHUR_ID,AMPHUR_NAME "
                ' Lists the districts of the loaded province only, so this must run after
                ' txtCHANGWAT has been filled.
                dsAMP = ClsBusiness.Lc_Business.SELECT_TABLE(sqlAMP, "l_catm ", "WHERE PROVINCE_ID = '" & SqlQuote(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = dsAMP.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"
                        .SelectedValue = txtAMPUR.Text
                    End With
                Else
                    ' When the address query returned no rows, the district list is unbound and
                    ' emptied instead.
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If
            End If

            If txtTAMBON.Text.Replace("_", "") <> "" Then
                sqlTAM = "TAMBOL_ID,TAMBOL_NAME "
                ' Reads tambons from l_cat, filtered by both the province and the district codes,
                ' so it depends on both earlier boxes.
                dsTAM = ClsBusiness.Lc_Business.SELECT_TABLE(sqlTAM, "l_cat", "WHERE PROVINCE_ID = '" & SqlQuote(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & SqlQuote(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = dsTAM.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedValue = txtTAMBON.Text
                    End With
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
            End If
            txtPTSTATUS.Select()
        Else
            ' Unchecking the box also clears latitude and longitude, which the checked path leaves
            ' alone.
            txtHOUSE.Text = ""
            txtVILLAGE.Text = ""
            txtTAMBON.Text = ""
            txtAMPUR.Text = ""
            txtCHANGWAT.Text = ""
            txtLATITUDE.Text = ""
            txtLONGITUDE.Text = ""
            txtHOUSE.Select()
        End If

        ' Runs in both the checked and unchecked cases, after the fields hold their final values.
        CheckData()
    End Sub

    ''' <summary>
    ''' Same steps as chkAddeess1_Click, but it loads ADDRESSTYPE '1' and unchecks chkAddeess1
    ''' instead of chkAddeess2.
    ''' </summary>
    Private Sub chkAddeess2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddeess2.Click

        chkHome.Checked = False
        chkAddeess1.Checked = False

        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""
        txtHOUSE.Select()

        If chkAddeess2.Checked = True Then
            Dim SQL As String

            Dim sqlCHW, sqlAMP, sqlTAM As String
            Dim ds, dsCHW, dsAMP, dsTAM As DataSet
            Dim VILLAGE As Integer

            SQL = "HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT"
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(SQL, "m_address", " WHERE PID = '" & SqlQuote(pPID) & "' AND  ADDRESSTYPE = '1' ")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOUSENO")) Then
                    txtHOUSE.Text = ds.Tables(0).Rows(0)("HOUSENO").ToString
                    hHOUSE = txtHOUSE.Text
                Else
                    txtHOUSE.Text = ""
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("VILLAGE")) Then
                    txtVILLAGE.Text = ds.Tables(0).Rows(0)("VILLAGE").ToString
                    VILLAGE = txtVILLAGE.Text
                    hVILLAGE = VILLAGE.ToString("#0")
                Else
                    txtVILLAGE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("TAMBON")) Then
                    txtTAMBON.Text = ds.Tables(0).Rows(0)("TAMBON").ToString
                    hTAMBON = txtTAMBON.Text
                    cboTAMBON.SelectedValue = txtTAMBON.Text
                Else
                    txtTAMBON.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("AMPUR")) Then
                    txtAMPUR.Text = ds.Tables(0).Rows(0)("AMPUR").ToString
                    hAMPUR = txtAMPUR.Text
                    cboAMPHUR.SelectedValue = txtAMPUR.Text
                Else
                    txtAMPUR.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("CHANGWAT")) Then
                    txtCHANGWAT.Text = ds.Tables(0).Rows(0)("CHANGWAT").ToString
                    hCHANGWAT = txtCHANGWAT.Text
                    cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Else
                    txtCHANGWAT.Text = ""
                End If
            End If

            If txtCHANGWAT.Text.Replace("_", "") <> "" Then
                sqlCHW = "PROVINCE_ID,PROVINCE_NAME "
                dsCHW = ClsBusiness.Lc_Business.SELECT_TABLE(sqlCHW, "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboCHANGWAT
                        .DataSource = dsCHW.Tables(0)
                        .DisplayMember = "PROVINCE_NAME"
                        .ValueMember = "PROVINCE_ID"
                        .SelectedValue = txtCHANGWAT.Text
                    End With
                End If
            End If

            If txtAMPUR.Text.Replace("_", "") <> "" Then
                sqlAMP = "AMPHUR_ID,AMPHUR_NAME "
                dsAMP = ClsBusiness.Lc_Business.SELECT_TABLE(sqlAMP, "l_catm ", "WHERE PROVINCE_ID = '" & SqlQuote(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = dsAMP.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"
                        .SelectedValue = txtAMPUR.Text
                    End With
                Else
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If
            End If

            If txtTAMBON.Text.Replace("_", "") <> "" Then
                sqlTAM = "TAMBOL_ID,TAMBOL_NAME "
                dsTAM = ClsBusiness.Lc_Business.SELECT_TABLE(sqlTAM, "l_cat", "WHERE PROVINCE_ID = '" & SqlQuote(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & SqlQuote(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = dsTAM.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedValue = txtTAMBON.Text
                    End With
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
            End If
            txtPTSTATUS.Select()
        Else
            txtHOUSE.Text = ""
            txtVILLAGE.Text = ""
            txtTAMBON.Text = ""
            txtAMPUR.Text = ""
            txtCHANGWAT.Text = ""
            txtLATITUDE.Text = ""
            txtLONGITUDE.Text = ""
            txtHOUSE.Select()
        End If

        CheckData()
    End Sub

    ''' <summary>
    ''' Opens the syndrome search modally. A non-empty SurveilSyndrome after the dialog closes is
    ''' taken as the chosen code, and its name is looked up by that code.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugAdd.Click
        Dim frm As New frmSyndromeSearch
        frm.ShowDialog()
        If SurveilSyndrome <> "" Then
            lblSYNDROME.Text = SurveilSyndrome
            lblSYNDROME_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
        End If
        ' Resetting the shared value means a later search that is closed without a choice does not
        ' reuse the previous code.
        SurveilSyndrome = ""
    End Sub

    ''' <summary>
    ''' Removes the chosen syndrome by clearing both the code and its description.
    ''' </summary>
    Private Sub cmdDrugDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDel.Click
        lblSYNDROME.Text = ""
        lblSYNDROME_DESC.Text = ""
    End Sub

    ''' <summary>
    ''' Pressing Enter copies the picker date into txtDATE_DEATH. The day and month are zero-padded
    ''' to two digits and the year has four. The "/" in the format string is replaced by the current
    ''' culture's date separator.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
            ' Any exception during the copy is dropped and the text box keeps its previous value.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Copies the date again when the picker is left, then moves focus to txtCOMPLICATION as the
    ''' next field.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtCOMPLICATION.Select()
    End Sub

    ''' <summary>
    ''' Keeps txtDATE_DEATH in step with every change of the picker value, using the same format as
    ''' the other two handlers.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

End Class
