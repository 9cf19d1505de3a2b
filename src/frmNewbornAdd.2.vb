' Lets the user find a person by PID: loading disables GroupBox1 and focuses the search box that
' vPSEARCH picks, and pressing Enter in the PID box looks up one record, stores its CID in tmpCID
' and calls SearchData.
Imports MySql.Data.MySqlClient

Partial Public Class frmNewbornAdd
    Inherits System.Windows.Forms.Form

    Public WithEvents Label86 As System.Windows.Forms.Label


    Private Sub frmNewbornAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox1.Enabled = False

        ' Codes 1 to 4 pick PID, HN, CID or name; any other value leaves focus unchanged.
        If vPSEARCH = "1" Then  'PID
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then 'HN
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then 'บัตรประชาชน
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then 'ชื่อ
            txtName.Select()
        End If
    End Sub
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text <> "" Then
                    Dim ds As DataSet
                    ' The PID text is escaped before it goes inside the quoted SQL literal, and
                    ' rows with STATUS_AF 8 are left out.
                    ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Only one match goes on; two or more show an error and leave the fields as
                    ' they are, and none clears them.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()

                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)


                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If

                Else
                    ' With an empty PID, Enter moves focus to the HN box.
                    txtHN.Select()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try

    End Sub
    
End Class
