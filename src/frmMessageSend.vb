' Records one outgoing "send data" entry. On load the form shows the current user's name. Each
' radio button fills the same combo box, either with clinics (HOSPTYPE 1) or with other hospitals
' (HOSPTYPE 2, excluding vHcode). Committing a combo choice copies its value into txtHospcode.
' Saving requires that code, loads connection settings into ClsDataAccess3's shared fields, calls
' getDB_Conn_db3, and writes the my_send_data row only when that call returns True.
Imports System.Data

Public Class frmMessageSend
    Private Sub frmMessageSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID)
    End Sub
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Dim o_data As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLINIC,CLINIC_NAME ", "l_hospital_department", " WHERE HOSPTYPE = '1' ")
        ' With no rows the combo keeps whatever list it had before, and txtHospcode keeps its old
        ' value.
        If o_data.Tables(0).Rows.Count > 0 Then
            With cboHosp
                .DataSource = o_data.Tables(0)
                .DisplayMember = "CLINIC_NAME"
                .ValueMember = "CLINIC"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                ' txtHospcode stays unchanged until the user picks an entry.
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Dim o_data As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,HOSPNAME ", "l_hospital_department", " WHERE HOSPTYPE = '2' AND HOSPCODE <> '" & SqlText(vHcode) & "' ")
        If o_data.Tables(0).Rows.Count > 0 Then
            With cboHosp
                .DataSource = o_data.Tables(0)
                .DisplayMember = "HOSPNAME"
                .ValueMember = "HOSPCODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub
    Private Sub cboHosp_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHosp.SelectionChangeCommitted
        ' SelectedValue is an Object that is implicitly converted to text. It holds CLINIC or
        ' HOSPCODE, depending on which radio button filled the list.
        txtHospcode.Text = cboHosp.SelectedValue
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtHospcode.Text = "" Then
            MessageBox.Show("กรุณณาเลือกหน่วยบริการที่ส่งไปก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Cursor.Current = Cursors.WaitCursor
            contest()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub contest()
        Dim DServer1 As String = ""
        Dim DUsername1 As String = ""
        Dim DPassword1 As String = ""
        Dim DPort1 As String = ""
        Dim DDBname1 As String = ""
        Dim oQuery As DataSet

        ' Only the row with ROWID '01' is read. If it is missing, the method ends silently, with
        ' no message and no insert.
        oQuery = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")   'ที่เก็บIP server
        With oQuery
            If .Tables(0).Rows.Count > 0 Then
                DServer1 = .Tables(0).Rows(0).Item("HOST")
                DUsername1 = .Tables(0).Rows(0).Item("USERNAME")
                DPassword1 = .Tables(0).Rows(0).Item("PASSWORD")
                DPort1 = .Tables(0).Rows(0).Item("PORT")
                DDBname1 = .Tables(0).Rows(0).Item("DATABASENAME")

                ' These shared fields must be assigned before getDB_Conn_db3 is called.
                ClsDataAccess3.G_DBIPServer3 = DServer1
                ClsDataAccess3.G_DBPortServer3 = DPort1
                ClsDataAccess3.G_DBUserName3 = DUsername1
                ClsDataAccess3.G_DBPassword3 = DPassword1
                ClsDataAccess3.G_DBName3 = DDBname1
                Try
                    ' A False result shows no message and leaves the form open.
                    If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                        SaveData()
                        MessageBox.Show("ส่งข้อมูลเรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try
            End If
        End With

    End Sub
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        ' Backslashes are doubled first, so the backslashes added before quotes are not doubled
        ' again. For example, O'Neil becomes O\'Neil, and Nothing becomes "".
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function
    Private Sub SaveData()
        ' The first four characters, read as a year minus 543, are joined to the ten characters
        ' starting at index 4. For example, 2567 becomes 2024. The sysdate text must be at least
        ' 14 characters long, or Substring throws.
        Dim [Cdate] As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        If RadioButton1.Checked = True Then
            Dim HospTarget As String = ""
            ' For a clinic, the owning HOSPCODE is looked up. If there is no match, HospTarget
            ' stays empty.
            Dim oQ As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE", "l_hospital_department", " WHERE CLINIC= '" & SqlText(txtHospcode.Text) & "' ")
            If oQ.Tables(0).Rows.Count > 0 Then
                HospTarget = oQ.Tables(0).Rows(0).Item("HOSPCODE")
            End If
            ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("my_send_data (HOSPTYPE,HOSPCODE,REMARK,HOSPSEND,CLINIC,NAME_SEND,DATE_SEND,D_UPDATE)", "'2','" & SqlText(HospTarget) & "','" & SqlText(txtDataSend.Text) & "','" & SqlText(vHcode) & "','" & SqlText(txtHospcode.Text) & "','" & SqlText(txtUserName.Text) & "','" & SqlText([Cdate]) & "','" & SqlText([Cdate]) & "'")
        Else
            ' For a hospital, the chosen code goes into HOSPCODE and CLINIC is written empty. Both
            ' branches store HOSPTYPE '2'.
            ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("my_send_data (HOSPTYPE,HOSPCODE,REMARK,HOSPSEND,CLINIC,NAME_SEND,DATE_SEND,D_UPDATE)", "'2','" & SqlText(txtHospcode.Text) & "','" & SqlText(txtDataSend.Text) & "','" & SqlText(vHcode) & "','','" & SqlText(txtUserName.Text) & "','" & SqlText([Cdate]) & "','" & SqlText([Cdate]) & "'")
        End If
    End Sub
End Class
