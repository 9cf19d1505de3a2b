' Validates and fills the date and number boxes on the antenatal service form, and opens a related
' dialog. Dates typed into the boxes are checked when the user leaves them or presses Enter, and
' date pickers and quick buttons write their values into the same boxes, so a box can be changed
' from more than one place. Date comparisons use yyyyMMdd strings built after moving the year back
' by 543. Button9 shares sGRAVIDA with the dialog it opens and reloads the data once that dialog
' closes.
Imports System.Drawing.Color
Partial Public Class frmAncService
    Inherits System.Windows.Forms.Form

    Private Sub txtDATE_HCT2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_HCT2.Leave
        Dim Adatedate As Date, aThaiYear As String, ADstr As String
        ' Removing the separators and placeholder underscores means a box holding only its mask
        ' counts as empty, so no check runs.
        If txtDATE_HCT2.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_HCT2.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Adatedate = CDate(txtDATE_HCT2.Text)
                ' For example, 15/03/2566 becomes "20230315", which is the form passed to
                ' CheckDateToday.
                aThaiYear = (Adatedate.AddYears(-543)).ToString("yyyyMMdd")
                If Not CheckDateToday(aThaiYear) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ADstr = (CDate(txtDATE_HCT2.Text).AddYears(-543)).ToString("yyyyMMdd")
                    ' Both sides are fixed-width yyyyMMdd strings, so comparing them as text gives
                    ' date order. This check only warns and does not clear or refocus the box.
                    If ADstr < (CDate(txtLMP.Text).AddYears(-543)).ToString("yyyyMMdd") Then
                        MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtHCT_RESULT2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHCT_RESULT2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then  '<Enter>
                If txtHCT_RESULT2.Text <> "" Then
                    Try
                        ' Pads a whole number to at least two digits: "5" becomes "05", and "123"
                        ' stays "123". Text that is not a number throws and is caught below.
                        txtHCT_RESULT2.Text = CInt(txtHCT_RESULT2.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Selecting the text lets the user type over the bad value. The Leave
                        ' handler below shows the same message but does not select the text.
                        txtHCT_RESULT2.SelectAll()
                        Exit Sub
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHCT_RESULT2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHCT_RESULT2.Leave
        If txtHCT_RESULT2.Text <> "" Then
            Try
                txtHCT_RESULT2.Text = CInt(txtHCT_RESULT2.Text).ToString("00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub DateTimePicker5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then        '<Enter>
                ' Writes the same value as ValueChanged. Enter is handled as well, so the box is
                ' filled even when the value did not change.
                txtDATE_HCT2.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker5.LostFocus

    End Sub

    Private Sub DateTimePicker5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker5.ValueChanged
        txtDATE_HCT2.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Adds a fixed number of days to the shared sDATE_SERV. For example, 01/03/2566 plus 7
        ' days gives "08032566". The result has no slashes, unlike the picker handlers, which
        ' write dd/MM/yyyy.
        Me.txtAPDATE.Text = CDate(sDATE_SERV).AddDays(7).ToString("ddMMyyyy")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.txtAPDATE.Text = CDate(sDATE_SERV).AddDays(14).ToString("ddMMyyyy")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.txtAPDATE.Text = CDate(sDATE_SERV).AddDays(21).ToString("ddMMyyyy")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.txtAPDATE.Text = CDate(sDATE_SERV).AddDays(28).ToString("ddMMyyyy")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Unlike Buttons 3 to 6, this uses the service date typed on the form and does nothing
        ' when that box is empty.
        If Me.txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            Me.txtAPDATE.Text = CDate(Me.txtDATE_SERV.Text).AddDays(7).ToString("ddMMyyyy")
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Me.txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            Me.txtAPDATE.Text = CDate(Me.txtDATE_SERV.Text).AddDays(28).ToString("ddMMyyyy")
        End If
    End Sub

    Private Sub txtAPDATE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAPDATE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then  '<Enter>
                If Me.txtAPDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(Me.txtAPDATE.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtAPDATE.Clear()
                        ' The pink colour marks the cleared box, and nothing in this file sets it
                        ' back.
                        txtAPDATE.BackColor = Color.LightPink
                        Exit Sub
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtAPDATE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAPDATE.Leave
        If Me.txtAPDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(Me.txtAPDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAPDATE.Clear()
                txtAPDATE.BackColor = Color.LightPink
            End If
        Else
        End If
    End Sub

    Private Sub DateTimePicker6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker6.LostFocus
        ' Leaving the picker overwrites txtAPDATE with the picker's value, which replaces any date
        ' typed into the box before.
        txtAPDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker6.ValueChanged
        txtAPDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker6_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then        '<Enter>
                txtAPDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
        ' This runs for every key pressed in the picker, not only Enter, so any key moves focus
        ' back to the text box.
        txtAPDATE.Select()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' sGRAVIDA is set before the modal dialog opens. ShowDialog blocks until that dialog
        ' closes, so ShowDataANC runs only afterwards and reloads the data.
        sGRAVIDA = txtGRAVIDA.Text
        Dim frm As New frmANCotherPid
        frm.ShowDialog()
        Call ShowDataANC()
    End Sub
End Class
