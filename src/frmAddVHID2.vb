''' <summary>
''' Moves every house a village health volunteer looks after (m_home.VHVID) to another volunteer.
''' Volunteers are the people marked VHVID = '1'.
''' </summary>
Public Class frmAddVHID2

    Private Sub frmAddVHID2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME", "m_person", " WHERE VHVID = '1' AND STATUS_AF <> '8' ORDER BY PID")
        Dim dt As New DataTable
        dt.Columns.Add("PID")
        dt.Columns.Add("VNAME")
        For Each r As DataRow In ds.Tables(0).Rows
            ' The shown text is "PID : name", while the value is the bare PID the queries use.
            dt.Rows.Add(r("PID").ToString, r("PID").ToString & " : " & ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString))
        Next
        With cboFROM
            .DataSource = dt
            .DisplayMember = "VNAME"
            .ValueMember = "PID"
        End With
        With cboTO
            ' cboTO gets a copy because two combos bound to the same DataTable share one binding
            ' position, so choosing in one would move the other.
            .DataSource = dt.Copy
            .DisplayMember = "VNAME"
            .ValueMember = "PID"
        End With
        ShowCount()
    End Sub

    Private Sub ShowCount()
        ' With no volunteers, SelectedValue is Nothing and Save stays off.
        If cboFROM.SelectedValue Is Nothing Then
            lblCount.Text = ""
            cmdSave.Enabled = False
            Exit Sub
        End If
        ' Every m_home row with that VHVID is counted, whatever its STATUS_AF; these are the same
        ' rows the transfer updates. A count of 1234 shows as "1,234".
        Dim n As Integer = DialogQuery("SELECT HID FROM m_home WHERE VHVID = @p0", cboFROM.SelectedValue).Rows.Count
        lblCount.Text = "จำนวนหลังคาเรือนที่รับผิดชอบ " & n.ToString("#,##0") & " หลัง"
        cmdSave.Enabled = n > 0
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, not when binding selects the first
    ''' item.
    ''' </summary>
    Private Sub cboFROM_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFROM.SelectionChangeCommitted
        ShowCount()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' OrElse keeps ToString off a Nothing value. Moving houses to the same volunteer is
        ' refused.
        If cboTO.SelectedValue Is Nothing OrElse cboTO.SelectedValue.ToString = cboFROM.SelectedValue.ToString Then
            MessageBox.Show("กรุณาเลือก อสม. ที่รับโอนให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim n As Integer = DialogExec("UPDATE m_home SET VHVID = @p0, D_UPDATE = @p1, USER_REC = @p2 WHERE VHVID = @p3", cboTO.SelectedValue, DialogNow(), vUSERID, cboFROM.SelectedValue)
        MessageBox.Show("โอนย้ายเรียบร้อยแล้ว " & n & " หลัง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
