''' <summary>
''' Puts a person who has no house yet into a house of the area: pick the house on the left and
''' the person on the right, then save. The person's HID is set and TYPEAREA takes the status
''' chosen before (pTypeArea).
''' </summary>
Public Class frmAddPersonToHome
    ''' <summary>
    ''' Both tables live as long as the form, so the search boxes refill the lists from memory
    ''' instead of querying again.
    ''' </summary>
    Private dtHome As New DataTable
    Private dtPerson As New DataTable

    Private Sub frmAddPersonToHome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("HID", 70, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 80, HorizontalAlignment.Center)
            .Columns.Add("หมู่", 50, HorizontalAlignment.Center)
            .Columns.Add("รหัสตำบล", 140, HorizontalAlignment.Left)
        End With
        With ListView2
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 260, HorizontalAlignment.Left)
        End With
        ' The IFNULL keeps houses whose STATUS_AF is null. HOUSE+0 sorts house numbers as numbers
        ' within each village, so house 10 comes after 9, not after 1.
        dtHome = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,VILLAGE,TAMBON", "m_home", " WHERE IFNULL(STATUS_AF,'') <> '8' ORDER BY VILLAGE,HOUSE+0").Tables(0)
        DialogFill(ListView1, dtHome, "")

        dtPerson.Columns.Add("PID")
        dtPerson.Columns.Add("PNAME")
        ' Only people with a null or empty HID are offered. Their display names are built once
        ' here and reused by every search.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME", "m_person", " WHERE IFNULL(HID,'') = '' AND STATUS_AF <> '8' ORDER BY PID")
        For Each r As DataRow In ds.Tables(0).Rows
            dtPerson.Rows.Add(r("PID").ToString, ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString))
        Next
        DialogFill(ListView2, dtPerson, "")
    End Sub

    ''' <summary>
    ''' Each keystroke refills ListView1 from the cached dtHome with the typed text, without a new
    ''' query.
    ''' </summary>
    Private Sub txtSearchHome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchHome.TextChanged
        DialogFill(ListView1, dtHome, txtSearchHome.Text)
    End Sub

    ''' <summary>
    ''' This works like the house search, over the cached dtPerson.
    ''' </summary>
    Private Sub txtSearchPerson_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchPerson.TextChanged
        DialogFill(ListView2, dtPerson, txtSearchPerson.Text)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If ListView1.SelectedItems.Count = 0 Or ListView2.SelectedItems.Count = 0 Then
            MessageBox.Show("กรุณาเลือกหลังคาเรือนและบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' SelectedItems(0).Text is the first column, so HID comes from ListView1 and PID from
        ' ListView2. Only the first selected row of each list is used.
        DialogExec("UPDATE m_person SET HID = @p0, TYPEAREA = @p1, D_UPDATE = @p2, USER_REC = @p3 WHERE PID = @p4", _
                   ListView1.SelectedItems(0).Text, pTypeArea, DialogNow(), vUSERID, ListView2.SelectedItems(0).Text)
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
