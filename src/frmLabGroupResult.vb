' Lets the user enter one lab result for the lab code in sLABRESULT_CODE and returns it through
' sLABRESULT_DATA when the form closes. On load, the lab's RESULT_TYPE decides how the result is
' entered. "1" fills a drop-down from that lab's rows in l_lab_result, and "0" expects a number
' typed into the text box. The chosen or typed value is held in tmpResultData by the drop-down's
' commit event or the text box's Leave event. The Save button copies it out only if it is not
' empty.
Imports System.Data.OleDb
Imports System.Data


Public Class frmLabGroupResult
    ''' <summary>
    ''' Holds RESULT_TYPE from l_labprice; the handlers test it against "0", "1" and "2".
    ''' </summary>
    Dim tmpResultType As String = ""
    Dim tmpResultData As String = ""

    Private Sub frmLabGroupResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Single quotes are doubled so a code containing an apostrophe stays inside the SQL
        ' literal; only active rows (STATUS '1') are read, and the first match is used.
        Dim dsLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & Replace(sLABRESULT_CODE, "'", "''") & "' AND STATUS = '1' ")
        If dsLab.Tables(0).Rows.Count > 0 Then
            txtLABCODE.Text = dsLab.Tables(0).Rows(0)("LAB_CODE").ToString
            txtLAB.Text = dsLab.Tables(0).Rows(0)("LAB_DESC").ToString

            tmpResultType = dsLab.Tables(0).Rows(0)("RESULT_TYPE").ToString
            If tmpResultType = "1" Then
                cboLabResult.Visible = True
                LabResult()
            Else
                cboLabResult.Visible = False
                If tmpResultType = "2" Then
                    txtLABRESULT.Text = ""
                End If
            End If

        End If
    End Sub

    Private Sub txtLABRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If tmpResultType = "0" Then
                    Try
                        ' Formats to two decimals, so "7.5" becomes "7.50"; tmpResultData is set
                        ' not here but by the Leave handler, which runs when focus moves to
                        ' cmdSave below.
                        txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLABRESULT.SelectAll()
                        Exit Sub
                    End Try
                End If
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLABRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        If tmpResultType = "0" Then
            Try
                txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                tmpResultData = txtLABRESULT.Text
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLABRESULT.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub LabResult()
        ' Reads the code that the load handler already put in txtLABCODE, so this must run after
        ' that assignment.
        Dim dsLabResult As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & Replace(txtLABCODE.Text, "'", "''") & "'")

        If dsLabResult.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = dsLabResult.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                ' Clears the shown text so no option appears chosen until the user commits one.
                .Text = ""
            End With
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        sLABRESULT_DATA = tmpResultData
        ' An empty value keeps the form open, so the caller never receives a blank result.
        If sLABRESULT_DATA = "" Then
            MessageBox.Show("ใส่ผลการตรวจก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.Close()

    End Sub

   
    Private Sub cboLabResult_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabResult.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on user choices, so the binding in LabResult sets no
        ' value; the stored value is LAB_VALUE, not the displayed LAB_DESC.
        tmpResultData = CStr(cboLabResult.SelectedValue)
        sLABRESULT_DATA = tmpResultData
    End Sub
End Class
