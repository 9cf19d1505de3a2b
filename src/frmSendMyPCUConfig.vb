' Loads row '01' of l_config_mypcu_pro into five text boxes, tests a MySQL connection built from
' what is typed, and writes the boxes back to that row. Load and save pair each column with its
' box by position, through the Fields array and the Boxes function.
Imports MySql.Data.MySqlClient

''' <summary>
''' Edits the MyPCU server settings (row '01' of l_config_mypcu_pro) that the online send and the
''' MyData look-ups connect with, and can try the connection.
''' </summary>
Public Class frmSendMyPCUConfig
    ''' <summary>
    ''' Fields and Boxes() must list the same columns in the same order, because index i ties a
    ''' column to its box.
    ''' </summary>
    Private Shared ReadOnly Fields As String() = {"HOST", "PORT", "DATABASENAME", "USERNAME", "PASSWORD"}

    ''' <summary>
    ''' The array is rebuilt on every call but always points at the same five boxes.
    ''' </summary>
    Private Function Boxes() As TextBox()
        Return New TextBox() {txtHOST, txtPORT, txtDATABASENAME, txtUSERNAME, txtPASSWORD}
    End Function

    Private Sub frmSendMyPCUConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        ' When there is no row '01', the boxes stay empty.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To Fields.Length - 1
                Boxes()(i).Text = ds.Tables(0).Rows(0)(Fields(i)).ToString
            Next
        End If
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim csb As New MySqlConnectionStringBuilder
            csb.Server = txtHOST.Text.Trim
            ' Val reads leading digits, so "3306abc" gives 3306 and text without digits gives port
            ' 0. A negative number makes CUInt throw, and the Catch reports it.
            csb.Port = CUInt(Val(txtPORT.Text))
            csb.Database = txtDATABASENAME.Text.Trim
            csb.UserID = txtUSERNAME.Text.Trim
            ' The password is taken untrimmed, as in the save below, while the other values are
            ' trimmed.
            csb.Password = txtPASSWORD.Text
            ' The connection is closed as soon as it opens, since this only proves that the
            ' settings can open a connection.
            Using conn As New MySqlConnection(csb.ConnectionString)
                conn.Open()
            End Using
            MessageBox.Show("เชื่อมต่อสำเร็จ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อได้ : " & ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The existence check picks INSERT or UPDATE, so row '01' stays the only row this form
        ' writes.
        If DialogQuery("SELECT ROWID FROM l_config_mypcu_pro WHERE ROWID = '01'").Rows.Count = 0 Then
            DialogExec("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD) VALUES ('01',@p0,@p1,@p2,@p3,@p4)", txtHOST.Text.Trim, txtPORT.Text.Trim, txtDATABASENAME.Text.Trim, txtUSERNAME.Text.Trim, txtPASSWORD.Text)
        Else
            DialogExec("UPDATE l_config_mypcu_pro SET HOST = @p0,PORT = @p1,DATABASENAME = @p2,USERNAME = @p3,PASSWORD = @p4 WHERE ROWID = '01'", txtHOST.Text.Trim, txtPORT.Text.Trim, txtDATABASENAME.Text.Trim, txtUSERNAME.Text.Trim, txtPASSWORD.Text)
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
