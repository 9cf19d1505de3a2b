' Handles entry for the gum fields txtGUM1 to txtGUM6, the school type and the class, where each
' text box is paired with a combo box and either one can set the value. A value leaving or
' committed in a gum text box is normalised to a plain integer, and every other blank gum field is
' set to "0", so the six fields are filled as a group once any of them holds a value. Pressing
' Enter syncs the combo and moves focus along the chain GUM3, GUM4, GUM5, GUM6, SCHOOLTYPE, CLASS,
' PROVIDER. A valid school type reloads cboCLASS from l_schooltype_class through FuntionCboClass,
' and the class is then checked against that school type.
Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    Private Sub txtGUM2_Leave(sender As Object, e As EventArgs) Handles txtGUM2.Leave
        ' Underscores are stripped before the emptiness test, so a field holding only underscores
        ' counts as blank and is left untouched, with no zero-filling of the others.
        If txtGUM2.Text.Replace("_", "") <> "" Then
            Try
                ' CInt parses the text and "#0" writes it back with no leading zeros and at least
                ' one digit, e.g. "007" becomes "7" and "0" stays "0"; text that cannot be
                ' converted throws and goes to the Catch.
                txtGUM2.Text = CInt(txtGUM2.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On a bad number the text is left as typed and the other gum fields are not
                ' zero-filled, because the sub exits before that step.
                Exit Sub
            End Try
            ' Only blank siblings are overwritten with "0"; a sibling that already holds a value
            ' is kept.
            If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
            If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
            If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
            If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
            If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
        End If
    End Sub

    Private Sub cboGUM2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGUM2.SelectionChangeCommitted
        ' The combo's SelectedValue is copied into the text box as-is, without the CInt
        ' round-trip, and the blank siblings are then zero-filled.
        txtGUM2.Text = CStr(cboGUM2.SelectedValue)
        If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
        If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
        If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
        If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
        If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
    End Sub

    Private Sub txtGUM3_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGUM3.KeyDown
        Try
            ' Every key other than Enter is ignored; the outer empty Catch swallows any exception
            ' raised while handling Enter, so the user sees nothing.
            If e.KeyCode = Keys.Enter Then
                If txtGUM3.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM3.Text = CInt(txtGUM3.Text).ToString("#0")
                        ' Only a value that parsed is pushed into the combo, because a failed CInt
                        ' jumps straight to the Catch before this assignment.
                        cboGUM3.SelectedValue = txtGUM3.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    ' Zero-filling runs only after a successful parse, matching what the Leave
                    ' handler does for the same field.
                    If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
                    If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
                    If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
                    If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
                    If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
                End If

                ' Focus moves on even when the field was blank; Select fires txtGUM3's Leave,
                ' which repeats the parse on the already-formatted text.
                txtGUM4.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtGUM3_Leave(sender As Object, e As EventArgs) Handles txtGUM3.Leave
        If txtGUM3.Text.Replace("_", "") <> "" Then
            Try
                ' Leave reformats the text but does not update cboGUM3; only the Enter path and
                ' the combo's own event keep the pair in step.
                txtGUM3.Text = CInt(txtGUM3.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
            If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
            If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
            If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
            If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
        End If
    End Sub

    Private Sub cboGUM3_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGUM3.SelectionChangeCommitted
        ' Committed combo choices overwrite the text box even if it held a typed value.
        txtGUM3.Text = CStr(cboGUM3.SelectedValue)
        If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
        If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
        If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
        If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
        If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
    End Sub

    Private Sub txtGUM4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGUM4.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGUM4.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM4.Text = CInt(txtGUM4.Text).ToString("#0")
                        ' The formatted string, such as "7" rather than "07", is what gets matched
                        ' against the combo's values.
                        cboGUM4.SelectedValue = txtGUM4.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
                    If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
                    If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
                    If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
                    If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
                End If

                ' Enter on GUM4 hands focus to GUM5 whether or not the value was valid, unless the
                ' parse failed and the sub exited first.
                txtGUM5.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtGUM4_Leave(sender As Object, e As EventArgs) Handles txtGUM4.Leave
        If txtGUM4.Text.Replace("_", "") <> "" Then
            Try
                ' Same normalisation as the other gum Leave handlers; a failed parse leaves focus
                ' leaving anyway, since Leave cannot cancel it.
                txtGUM4.Text = CInt(txtGUM4.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
            If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
            If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
            If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
            If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
        End If
    End Sub

    Private Sub cboGUM4_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGUM4.SelectionChangeCommitted
        txtGUM4.Text = CStr(cboGUM4.SelectedValue)
        If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
        If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
        If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
        If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
        If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
    End Sub

    Private Sub txtGUM5_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGUM5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGUM5.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM5.Text = CInt(txtGUM5.Text).ToString("#0")
                        ' A bad number exits before focus moves, so the user stays in txtGUM5
                        ' after dismissing the message.
                        cboGUM5.SelectedValue = txtGUM5.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
                    If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
                    If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
                    If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
                    If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
                End If

                ' Focus advances to GUM6, whose own Enter handler is the last in the gum chain.
                txtGUM6.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtGUM5_Leave(sender As Object, e As EventArgs) Handles txtGUM5.Leave
        If txtGUM5.Text.Replace("_", "") <> "" Then
            Try
                txtGUM5.Text = CInt(txtGUM5.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
            If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
            If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
            If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
            If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
        End If
    End Sub

    Private Sub cboGUM5_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGUM5.SelectionChangeCommitted
        ' Zero-fills GUM1 to GUM4 and GUM6, the five siblings of GUM5.
        txtGUM5.Text = CStr(cboGUM5.SelectedValue)
        If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
        If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
        If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
        If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
        If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
    End Sub

    Private Sub txtGUM6_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGUM6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGUM6.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM6.Text = CInt(txtGUM6.Text).ToString("#0")
                        ' Last gum field; after it the Enter chain leaves the gum group.
                        cboGUM6.SelectedValue = txtGUM6.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
                    If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
                    If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
                    If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
                    If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
                End If

                ' Focus passes from the gum group to the school type field.
                txtSCHOOLTYPE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtGUM6_Leave(sender As Object, e As EventArgs) Handles txtGUM6.Leave
        If txtGUM6.Text.Replace("_", "") <> "" Then
            Try
                ' Same rule as the other gum fields: normalise, then zero-fill the five siblings
                ' only after a successful parse.
                txtGUM6.Text = CInt(txtGUM6.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
            If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
            If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
            If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
            If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
        End If
    End Sub

    Private Sub cboGUM6_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboGUM6.SelectionChangeCommitted
        ' Zero-fills the siblings even though the value came from the combo and not from typing.
        txtGUM6.Text = CStr(cboGUM6.SelectedValue)
        If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
        If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
        If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
        If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
        If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
    End Sub

    Private Sub txtSCHOOLTYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSCHOOLTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A blank school type skips validation and lets Enter move straight on to
                ' txtCLASS.
                If txtSCHOOLTYPE.Text.Replace("_", "") <> "" Then
                    Try
                        ' ModEnCrypt.CheckSCHOOLTYPE decides validity; only on True is the combo
                        ' synced and the class list reloaded for the new school type.
                        If ModEnCrypt.CheckSCHOOLTYPE(txtSCHOOLTYPE.Text) Then
                            cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                            FuntionCboClass()
                        Else
                            MessageBox.Show("บันทึกสถานศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Focus is kept in the school type field and the sub exits, so an
                            ' invalid code does not advance to txtCLASS.
                            txtSCHOOLTYPE.Select()
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If

                ' Also reached when the inner Catch swallowed an exception from the check or the
                ' reload, so focus still advances in that case.
                txtCLASS.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSCHOOLTYPE_Leave(sender As Object, e As EventArgs) Handles txtSCHOOLTYPE.Leave

        ' Both tests must pass; a non-blank valid code syncs the combo and reloads classes before
        ' CheckData runs.
        If txtSCHOOLTYPE.Text.Replace("_", "") <> "" AndAlso txtSCHOOLTYPE.Text <> "" Then

            If ModEnCrypt.CheckSCHOOLTYPE(txtSCHOOLTYPE.Text) Then
                cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                FuntionCboClass()
            Else
                MessageBox.Show("บันทึกสถานศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Text is selected for retyping and the sub exits, so CheckData is skipped while
                ' the code is invalid.
                txtSCHOOLTYPE.SelectAll()
                Exit Sub
            End If
        End If

        ' Runs when the school type is blank or valid, after any class reload, so it sees the
        ' updated cboCLASS.
        CheckData()
    End Sub

    Private Sub cboSCHOOLTYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSCHOOLTYPE.SelectionChangeCommitted
        ' A committed school type from the combo is copied to the text box and the class list is
        ' rebuilt without calling CheckSCHOOLTYPE.
        txtSCHOOLTYPE.Text = CStr(cboSCHOOLTYPE.SelectedValue)
        FuntionCboClass()
    End Sub
    ''' <summary>
    ''' Rebuilds cboCLASS from the classes with STATUS '1' for the school type currently in
    ''' txtSCHOOLTYPE, ordered by CLASS_CODE and shown as "code : description".
    ''' </summary>
    Private Sub FuntionCboClass()
        Dim SqlCLASS As String = "CLASS_CODE,CONCAT(CLASS_CODE,' : ',CLASS_DESC) AS CLASS_DESC"
        ' Backslashes are doubled and single quotes doubled before the text is put inside the
        ' quoted literal, e.g. A'B becomes A''B and C\D becomes C\\D.
        Dim SqlWhereCLASS As String = " WHERE STATUS = '1' AND SCHOOLTYPE_CODE = '" & txtSCHOOLTYPE.Text.Replace("\", "\\").Replace("'", "''") & "' ORDER BY CLASS_CODE"
        ' Only Tables(0) of the returned DataSet is read; a DataSet with no tables would throw on
        ' the next line.
        Dim dtcCLASS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(SqlCLASS, "l_schooltype_class ", SqlWhereCLASS)
        If dtcCLASS.Tables(0).Rows.Count > 0 Then
            With cboCLASS
                .DataSource = dtcCLASS.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                ' The first class is selected by code; SelectionChangeCommitted is raised only by
                ' user action, so txtCLASS is not updated here.
                .SelectedIndex = 0
            End With
        Else
            ' No matching classes clears the combo, so no class stays selectable from the previous
            ' school type.
            cboCLASS.DataSource = Nothing
        End If
    End Sub

    Private Sub txtCLASS_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCLASS.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCLASS.Text.Replace("_", "") <> "" Then
                    Try
                        ' The class is checked against the current school type, so a valid class
                        ' code can still be rejected under a different school type.
                        If ModEnCrypt.CheckCLASS(txtCLASS.Text, txtSCHOOLTYPE.Text) Then
                            cboCLASS.SelectedValue = txtCLASS.Text
                        Else
                            MessageBox.Show("บันทึกระดับศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' On a rejected class the text is selected and the sub exits, keeping
                            ' focus in txtCLASS instead of moving to txtPROVIDER.
                            txtCLASS.SelectAll()
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                End If

                ' Reached for blank, valid, or exception-swallowed input; only an explicit
                ' rejection stops focus from moving on.
                txtPROVIDER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
