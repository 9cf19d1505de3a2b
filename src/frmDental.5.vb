' Checks and tidies the dental-examination entry fields as the user types in them, presses Enter
' or leaves them. Count boxes are rewritten through CInt and the "#0" format. On Enter, each count
' box is cleaned, CheckData runs and focus jumps to the next box in a fixed chain; leaving a box
' only cleans it. Code boxes accept a fixed set of values, and matching option buttons also set
' them, each followed by CheckData. When GUM1 or GUM2 receives a value, any blank box among the
' six gum boxes is filled with "0", and the value is mirrored into that box's combo.
Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The allowed codes are matched against the raw Text, not the underscore-stripped text, so
    ''' only exactly "1" or "2" passes. A bad value shows the error but is neither cleared nor
    ''' blocked, and CheckData still runs. A box that is empty or holds only underscores skips both
    ''' the check and CheckData.
    ''' </summary>
    Private Sub txtNEED_SCALING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_SCALING.Leave
        If txtNEED_SCALING.Text.Replace("_", "") <> "" Then
            If Array.IndexOf(New String() {"1", "2"}, txtNEED_SCALING.Text) = -1 Then MessageBox.Show("บันทึกการจำเป็นต้องขูดหินน้ำลายไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' The text box holds the code and the option button only writes into it. CheckData runs after
    ''' the assignment so that it sees the new value.
    ''' </summary>
    Private Sub optNEED_SCALING1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNEED_SCALING1.Click
        txtNEED_SCALING.Text = "1"
        CheckData()
    End Sub

    Private Sub optNEED_SCALING2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNEED_SCALING2.Click
        txtNEED_SCALING.Text = "2"
        CheckData()
    End Sub


    ''' <summary>
    ''' Enter handler shared by every count box: clean the number, run CheckData, then move focus to
    ''' the next box in the chain.
    ''' </summary>
    Private Sub txtNEED_SEALANT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_SEALANT.KeyDown
        ' Any exception thrown by CheckData or Select is swallowed here without a message. If
        ' CheckData throws, focus stays on this box.
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_SEALANT.Text <> "" Then
                    Try
                        ' CInt rounds and "#0" drops leading zeros, so "007" becomes "7" and "3.6"
                        ' becomes "4". Non-numeric text, or a value beyond the Integer range such
                        ' as "99999999999", throws and is caught below.
                        txtNEED_SEALANT.Text = CInt(txtNEED_SEALANT.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Leaving early keeps the bad text, skips CheckData and leaves focus here,
                        ' so the user can correct the value.
                        Exit Sub
                    End Try
                End If
                ' Reached for an empty box as well, so Enter on a blank count still runs CheckData
                ' and advances.
                CheckData()
                txtNEED_PFILLING.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave only normalises the number. Unlike Enter, it neither calls CheckData nor moves focus,
    ''' and the Leave event cannot keep focus here after the error message.
    ''' </summary>
    Private Sub txtNEED_SEALANT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_SEALANT.Leave
        If txtNEED_SEALANT.Text <> "" Then
            Try
                txtNEED_SEALANT.Text = CInt(txtNEED_SEALANT.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern, advancing from PFILLING to DFILLING.
    ''' </summary>
    Private Sub txtNEED_PFILLING_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_PFILLING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_PFILLING.Text <> "" Then
                    Try
                        txtNEED_PFILLING.Text = CInt(txtNEED_PFILLING.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtNEED_DFILLING.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only; CheckData is not called here.
    ''' </summary>
    Private Sub txtNEED_PFILLING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_PFILLING.Leave
        If txtNEED_PFILLING.Text <> "" Then
            Try
                txtNEED_PFILLING.Text = CInt(txtNEED_PFILLING.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern, advancing from DFILLING to PEXTRACT.
    ''' </summary>
    Private Sub txtNEED_DFILLING_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_DFILLING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_DFILLING.Text <> "" Then
                    Try
                        txtNEED_DFILLING.Text = CInt(txtNEED_DFILLING.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtNEED_PEXTRACT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtNEED_DFILLING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_DFILLING.Leave
        If txtNEED_DFILLING.Text <> "" Then
            Try
                txtNEED_DFILLING.Text = CInt(txtNEED_DFILLING.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern, advancing from PEXTRACT to DEXTRACT.
    ''' </summary>
    Private Sub txtNEED_PEXTRACT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_PEXTRACT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_PEXTRACT.Text <> "" Then
                    Try
                        txtNEED_PEXTRACT.Text = CInt(txtNEED_PEXTRACT.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtNEED_DEXTRACT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtNEED_PEXTRACT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_PEXTRACT.Leave
        If txtNEED_PEXTRACT.Text <> "" Then
            Try
                txtNEED_PEXTRACT.Text = CInt(txtNEED_PEXTRACT.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern; the count chain ends here and hands focus on to the NPROSTHESIS code
    ''' box.
    ''' </summary>
    Private Sub txtNEED_DEXTRACT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_DEXTRACT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_DEXTRACT.Text <> "" Then
                    Try
                        txtNEED_DEXTRACT.Text = CInt(txtNEED_DEXTRACT.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtNPROSTHESIS.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtNEED_DEXTRACT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNEED_DEXTRACT.Leave
        If txtNEED_DEXTRACT.Text <> "" Then
            Try
                txtNEED_DEXTRACT.Text = CInt(txtNEED_DEXTRACT.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter on the NPROSTHESIS code box checks its code, runs CheckData and advances to
    ''' PERMANENT_PERMA only when the code is valid.
    ''' </summary>
    Private Sub txtNPROSTHESIS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNPROSTHESIS.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' If the box is blank or holds only underscores, Enter does nothing at all: there
                ' is no CheckData call and no focus move.
                If txtNPROSTHESIS.Text.Replace("_", "") <> "" Then
                    Try
                        ' Only an exact "1", "2", "3" or "4" is accepted, and the comparison uses
                        ' the unstripped Text.
                        If Array.IndexOf(New String() {"1", "2", "3", "4"}, txtNPROSTHESIS.Text) = -1 Then
                            MessageBox.Show("บันทึกประเภทผู้รับบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' An invalid code still runs CheckData, but the early exit keeps focus
                            ' on this box.
                            CheckData()
                            Exit Sub
                        End If
                        CheckData()
                        txtPERMANENT_PERMA.Select()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On exit, a bad code gets the error message but stays in the box, and CheckData runs either
    ''' way. A blank box skips both.
    ''' </summary>
    Private Sub txtNPROSTHESIS_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNPROSTHESIS.Leave
        If txtNPROSTHESIS.Text.Replace("_", "") <> "" Then
            If Array.IndexOf(New String() {"1", "2", "3", "4"}, txtNPROSTHESIS.Text) = -1 Then MessageBox.Show("บันทึกประเภทผู้รับบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' The four option buttons map one-to-one onto the codes "1" to "4" that the text box accepts.
    ''' </summary>
    Private Sub optNPROSTHESIS1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNPROSTHESIS1.Click
        txtNPROSTHESIS.Text = "1"
        CheckData()
    End Sub

    Private Sub optNPROSTHESIS2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNPROSTHESIS2.Click
        txtNPROSTHESIS.Text = "2"
        CheckData()
    End Sub

    Private Sub optNPROSTHESIS3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNPROSTHESIS3.Click
        txtNPROSTHESIS.Text = "3"
        CheckData()
    End Sub

    Private Sub optNPROSTHESIS4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNPROSTHESIS4.Click
        txtNPROSTHESIS.Text = "4"
        CheckData()
    End Sub

    ''' <summary>
    ''' The same Enter pattern, advancing from PERMANENT_PERMA to PERMANENT_PROST.
    ''' </summary>
    Private Sub txtPERMANENT_PERMA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPERMANENT_PERMA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPERMANENT_PERMA.Text <> "" Then
                    Try
                        txtPERMANENT_PERMA.Text = CInt(txtPERMANENT_PERMA.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtPERMANENT_PROST.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtPERMANENT_PERMA_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPERMANENT_PERMA.Leave
        If txtPERMANENT_PERMA.Text <> "" Then
            Try
                txtPERMANENT_PERMA.Text = CInt(txtPERMANENT_PERMA.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern, advancing from PERMANENT_PROST to PROSTHESIS_PROST.
    ''' </summary>
    Private Sub txtPERMANENT_PROST_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPERMANENT_PROST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPERMANENT_PROST.Text <> "" Then
                    Try
                        txtPERMANENT_PROST.Text = CInt(txtPERMANENT_PROST.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtPROSTHESIS_PROST.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtPERMANENT_PROST_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPERMANENT_PROST.Leave
        If txtPERMANENT_PROST.Text <> "" Then
            Try
                txtPERMANENT_PROST.Text = CInt(txtPERMANENT_PROST.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same Enter pattern; it leaves the count section by moving focus to the first gum box.
    ''' </summary>
    Private Sub txtPROSTHESIS_PROST_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROSTHESIS_PROST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPROSTHESIS_PROST.Text <> "" Then
                    Try
                        txtPROSTHESIS_PROST.Text = CInt(txtPROSTHESIS_PROST.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtGUM1.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cleans the number on exit only, with no CheckData call.
    ''' </summary>
    Private Sub txtPROSTHESIS_PROST_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPROSTHESIS_PROST.Leave
        If txtPROSTHESIS_PROST.Text <> "" Then
            Try
                txtPROSTHESIS_PROST.Text = CInt(txtPROSTHESIS_PROST.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The gum boxes differ from the count boxes: Enter never calls CheckData, it syncs the combo
    ''' and fills blank siblings with zero instead.
    ''' </summary>
    Private Sub txtGUM1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGUM1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGUM1.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM1.Text = CInt(txtGUM1.Text).ToString("#0")
                        ' Pushes the cleaned text into the combo's SelectedValue so that the combo
                        ' matches the box. A value that is not in the combo's list does not raise
                        ' an error here.
                        cboGUM1.SelectedValue = txtGUM1.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    ' Once GUM1 holds a value, every blank sibling gets "0". For example, entering
                    ' 2 in GUM1 with GUM2 to GUM6 empty leaves them as 0, 0, 0, 0, 0, while a
                    ' sibling that already holds 1 keeps it.
                    If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
                    If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
                    If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
                    If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
                    If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
                End If
                ' Focus moves on even when GUM1 is blank; in that case no zero filling happens.
                txtGUM2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On exit, the box is normalised and its blank siblings are zero-filled, but cboGUM1 is not
    ''' updated here.
    ''' </summary>
    Private Sub txtGUM1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGUM1.Leave
        If txtGUM1.Text.Replace("_", "") <> "" Then
            Try
                txtGUM1.Text = CInt(txtGUM1.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
            If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
            If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
            If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
            If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' The reverse of the Enter sync: a committed combo choice is copied into txtGUM1, and the
    ''' blank siblings get the same zero filling.
    ''' </summary>
    Private Sub cboGUM1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGUM1.SelectionChangeCommitted
        txtGUM1.Text = cboGUM1.SelectedValue
        If txtGUM2.Text.Replace("_", "") = "" Then txtGUM2.Text = "0"
        If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
        If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
        If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
        If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
    End Sub

    ''' <summary>
    ''' Mirrors the GUM1 Enter handler for GUM2, with GUM1 now among the siblings that are
    ''' zero-filled, and focus moving on to GUM3.
    ''' </summary>
    Private Sub txtGUM2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGUM2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGUM2.Text.Replace("_", "") <> "" Then
                    Try
                        txtGUM2.Text = CInt(txtGUM2.Text).ToString("#0")
                        cboGUM2.SelectedValue = txtGUM2.Text
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    If txtGUM1.Text.Replace("_", "") = "" Then txtGUM1.Text = "0"
                    If txtGUM3.Text.Replace("_", "") = "" Then txtGUM3.Text = "0"
                    If txtGUM4.Text.Replace("_", "") = "" Then txtGUM4.Text = "0"
                    If txtGUM5.Text.Replace("_", "") = "" Then txtGUM5.Text = "0"
                    If txtGUM6.Text.Replace("_", "") = "" Then txtGUM6.Text = "0"
                End If
                txtGUM3.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
