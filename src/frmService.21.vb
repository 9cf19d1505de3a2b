' Lab-entry handlers on the service form pass focus along a chain. Enter in ListView11 runs
' Listview11Action, hides the list and selects the payment box. Enter there formats the value and
' selects the result box, and Enter there focuses the add button. Payment and result text is
' formatted on both Enter and Leave, so either way out leaves a formatted number. Result
' formatting applies only when tmpResultType is "0". LabResult fills cboLabResult with the choices
' for the current lab code.
Imports System.Data
Imports System.Data.SqlClient
Imports DPUruNet
Imports DPUruNet.Constants
Imports System.IO.Ports
Imports Microsoft.VisualBasic

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub Listview11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView11.KeyDown
        ' If Listview11Action throws, the exception is swallowed and the list stays visible
        ' without focus moving.
        Try
            If e.KeyCode = Keys.Enter Then
                Call Listview11Action()
                ListView11.Visible = False
                txtLABPAY.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub LabResult()
        ' Backslashes and single quotes are doubled before the code goes inside the quoted WHERE
        ' literal.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & txtLABCODE.Text.Replace("\", "\\").Replace("'", "''") & "'")
        ' With no rows, the combo keeps its earlier data source and selection.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = ds.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub txtLABPAY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABPAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' For example, "1234.5" becomes "1,234.50".
                    txtLABPAY.Text = CDbl(txtLABPAY.Text).ToString("#,##0.00")
                Catch ex1 As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABPAY.SelectAll()
                    ' Exiting here keeps focus in the payment box instead of moving on to the
                    ' result box.
                    Exit Sub
                End Try

                txtLABRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLABPAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABPAY.Leave
        Try
            ' An empty box fails CDbl, so leaving it blank also shows the error.
            txtLABPAY.Text = CDbl(txtLABPAY.Text).ToString("#,##0.00")
        Catch ex1 As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABPAY.SelectAll()
            Exit Sub
        End Try

    End Sub

    Private Sub txtLABRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Other result types are left as free text.
                If tmpResultType = "0" Then
                    Try
                        ' "#0.00" has no grouping, so 1234.5 becomes "1234.50".
                        txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                    Catch ex1 As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLABRESULT.SelectAll()
                        Exit Sub
                    End Try

                End If

                cmdLABADD.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLABRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        If tmpResultType = "0" Then
            Try
                txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
            Catch ex1 As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLABRESULT.SelectAll()
                Exit Sub
            End Try

        End If

    End Sub
End Class
