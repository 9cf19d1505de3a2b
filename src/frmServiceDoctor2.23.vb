' Resets the doctor's service-entry form for a new visit and checks the coded fields for insurance
' type, discharge type, referral hospital and referral cause when the user presses Enter, leaves a
' box or picks from a combo. Each code text box is paired with a combo box. A valid typed code is
' pushed into the combo's SelectedValue, and a combo choice is copied back into the text box, so
' both stay in step. Discharge code "3" opens the referral panel and, when vHmain is set, prefills
' the hospital code and its name. CheckAutoComplete records new free-text entries in an
' "at_"-prefixed lookup table.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms

Imports DPUruNet
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears patient, visit and insurance fields, the photo and the indicator colours so the next
    ''' visit starts blank. Focus then goes to the search box chosen by vPSEARCH: "1" PID, "2" HN,
    ''' "3" CID, "4" name. Any other value leaves focus where it is.
    ''' </summary>
    Private Sub AddNewService()
        ClearData()
        Me.BackColor = System.Drawing.SystemColors.Control
        ListView1.Items.Clear()
        txtPID.Text = "" : txtHN.Text = "" : txtCID.Text = Nothing : txtName.Text = "" : txtLName.Text = "" : txtBIRTH.Text = "" : txtAGE.Text = ""
        txtTIME_SERV.Text = Nothing : tmpSex = "" : hHID = ""
        lblDrugAllergy.Visible = False

        lblINTYPE_NEW.Text = "" : lblINTYPE_OLD.Text = "" : lblMAIN.Text = "" : lblSUB.Text = "" : lblINSID.Text = "" : chkREFERIN.Checked = False : chkREFERIN.BackColor = SystemColors.Control
        sPID = "" : sSEQ = "" : sDATE_SERV = "" : sCLINIC = "" : sPROVIDER = "" : sD_UPDATE = ""
        TabControl1.SelectedIndex = 0
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        PictureBox1.Image = Nothing

        tmpHEIGHT = "0"
        txtDx_Remark.Text = ""
        Panel2.Visible = False
        Label94.Text = ""
        PanelPingpong.BackColor = System.Drawing.SystemColors.Control
    End Sub
    '**** Check AutoComplet Table ****'
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        ' The table name is "at_" plus the lowercase name, so "Symptom" becomes "at_symptom".
        ' Empty text is ignored. The text is escaped once and that same escaped value is used for
        ' both the lookup and the insert, so a second call with identical text finds the row and
        ' inserts nothing.
        strTable = "at_" & strTable.ToLower
        Dim dsTmp As DataSet
        If strTextBox <> "" Then
            Dim strEscaped As String = MySqlHelper.EscapeString(strTextBox)
            dsTmp = Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & strEscaped & "'")
            If dsTmp.Tables(0).Rows.Count = 0 Then
                Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & strEscaped & "'")
            End If
        End If
    End Sub

    '................. INSTYPE_NEW ...................
    Private Sub txtINSTYPE_NEW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        ' Any exception from CheckCard is caught and discarded here. The Leave handler runs the
        ' same check without a Try.
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_NEW_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        ' The chosen code is copied into the text box first, so CheckCard checks the same value
        ' the combo now shows.
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub

    '#### Function สำหรับเช็คค่าหลังจาไปเลือก ####'
    Private Sub CheckCard()
        ' There are three outcomes. Empty text gives pink. Text that is non-blank after removing
        ' underscores and passes CheckINSTYPE_NEW gives pale yellow (255,255,128) and syncs the
        ' combo. Anything else gives pink. For example, "__" strips to "" and ends pink. Because
        ' And does not short-circuit, CheckINSTYPE_NEW is called even for blank text.
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = System.Drawing.Color.LightPink
        ElseIf txtINSTYPE_NEW.Text.Replace("_", "") <> "" And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) = True Then
            txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
        Else
            txtINSTYPE_NEW.BackColor = System.Drawing.Color.LightPink
        End If
    End Sub

    '...............txtTYPEOUT..................
    Private Sub txtTYPEOUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A code is rejected only when it is non-blank and CheckTYPEOUT fails. A blank box
                ' falls into Else and its text is still pushed into the combo. Code "3" opens the
                ' referral panel. Any other code clears the cause, hides the panel and moves focus
                ' to Save.
                If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
                    MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEOUT.Select() : txtTYPEOUT.SelectAll()
                Else : cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
                    If txtTYPEOUT.Text = "3" Then
                        Me.PanelReferOut.Visible = True
                        If vHmain <> "" Then
                            Me.txtREFEROUTHOSP.Text = vHmain
                            Me.lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                            txtCAUSEOUT.Select()
                        Else : txtREFEROUTHOSP.Select()
                        End If
                    Else : txtCAUSEOUT.Text = Nothing : PanelReferOut.Visible = False
                        cmdSave.Focus()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter logic, but for non-referral codes it does not force focus to cmdSave. This
    ''' leaves the user's chosen next control alone.
    ''' </summary>
    Private Sub txtTYPEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEOUT.Leave
        If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
            MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPEOUT.Select() : txtTYPEOUT.SelectAll()
        Else : cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
            If txtTYPEOUT.Text = "3" Then
                Me.PanelReferOut.Visible = True
                If vHmain <> "" Then
                    Me.txtREFEROUTHOSP.Text = vHmain
                    Me.lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                    txtCAUSEOUT.Select()
                Else : txtREFEROUTHOSP.Select()
                End If
            Else : txtCAUSEOUT.Text = Nothing : PanelReferOut.Visible = False
            End If
        End If
    End Sub

    Private Sub cboTYPEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEOUT.SelectionChangeCommitted
        ' SelectedValue is assigned without ToString and relies on implicit conversion to String.
        ' This path then shows or hides the referral panel exactly like the typed-code paths.
        txtTYPEOUT.Text = cboTYPEOUT.SelectedValue
        If txtTYPEOUT.Text = "3" Then
            Me.PanelReferOut.Visible = True
            If vHmain <> "" Then
                Me.txtREFEROUTHOSP.Text = vHmain
                Me.lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                txtCAUSEOUT.Select()
            Else : txtREFEROUTHOSP.Select()
            End If
        Else : txtCAUSEOUT.Text = Nothing : PanelReferOut.Visible = False
            cmdSave.Focus()
        End If
    End Sub

    '...............txtREFEROUTHOSP..................
    Private Sub txtREFEROUTHOSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREFEROUTHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An invalid hospital code turns the box pink and keeps focus there for
                ' correction. A valid or blank code restores the window colour and refreshes the
                ' hospital name label from Lc_Business.
                If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtREFEROUTHOSP.BackColor = System.Drawing.Color.LightPink
                    txtREFEROUTHOSP.Select() : txtREFEROUTHOSP.SelectAll()
                Else : txtREFEROUTHOSP.BackColor = System.Drawing.SystemColors.Window : lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                    txtCAUSEOUT.Select()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same check as the Enter handler, but focus is not moved on to the cause box, so leaving the
    ''' field only validates and names the hospital.
    ''' </summary>
    Private Sub txtREFEROUTHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREFEROUTHOSP.Leave
        If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREFEROUTHOSP.BackColor = System.Drawing.Color.LightPink
            txtREFEROUTHOSP.Select() : txtREFEROUTHOSP.SelectAll()
        Else : txtREFEROUTHOSP.BackColor = System.Drawing.SystemColors.Window : lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)

        End If
    End Sub

    '.........................................
    Private Sub txtCAUSEOUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAUSEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A cause code counts as invalid only while the discharge type is "3". For any
                ' other type, even an unknown cause code passes straight to the combo.
                If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
                    MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCAUSEOUT.Select() : txtCAUSEOUT.SelectAll()
                Else : cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
                    Me.cmdSave.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCAUSEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAUSEOUT.Leave
        ' Uses the same rule as the Enter handler but does not move focus to cmdSave, so leaving
        ' the box never redirects the user.
        If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
            MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCAUSEOUT.Select() : txtCAUSEOUT.SelectAll()
        Else : cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
        End If
    End Sub

    '............................
    Private Sub cmdWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWarning.Click
        ' pPID holds the PID text only while the memo dialog is open, because ShowDialog blocks
        ' until the dialog closes. It is emptied straight after.
        pPID = txtPID.Text
        Dim SubForm As New frmServiceMemo
        SubForm.ShowDialog()
        pPID = ""
    End Sub
End Class
