''' <summary>
''' The unit's own settings after install (l_confighcode, one row): its code, name and province,
''' and the main unit (HMAIN) it belongs to. The codes are picked from l_hospitals.
''' </summary>
Public Class frmHospConfig

    Private Sub frmHospConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' IFNULL turns missing codes into empty strings, so the boxes never get DBNull; with no
        ' row at all they stay empty.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(HOSPCODE,'') AS HOSPCODE,IFNULL(HMAIN,'') AS HMAIN", "l_confighcode", "")
        If ds.Tables(0).Rows.Count > 0 Then
            txtHOSPCODE.Text = ds.Tables(0).Rows(0)("HOSPCODE").ToString
            txtHMAIN.Text = ds.Tables(0).Rows(0)("HMAIN").ToString
        End If
        lblHOSPCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSPCODE.Text)
        lblHMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHMAIN.Text)
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and sender decides whether the picked code fills the unit
    ''' box or the main-unit box.
    ''' </summary>
    Private Sub cmdHosp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHosp.Click, cmdHmain.Click
        ' Cleared first so that a code left by an earlier search is not taken as a new pick; it is
        ' cleared again afterwards.
        vTmpHcode = ""
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        If vTmpHcode <> "" Then
            If sender Is cmdHosp Then txtHOSPCODE.Text = vTmpHcode Else txtHMAIN.Text = vTmpHcode
        End If
        vTmpHcode = ""
        lblHOSPCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSPCODE.Text)
        lblHMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHMAIN.Text)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Only the unit code is checked: its name and province are copied from l_hospitals, while
        ' HMAIN is stored as typed.
        Dim dt As DataTable = DialogQuery("SELECT HOSPNAME,PROVINCE_ID FROM l_hospitals WHERE HOSPCODE = @p0", txtHOSPCODE.Text.Trim)
        If dt.Rows.Count = 0 Then
            MessageBox.Show("ไม่พบรหัสหน่วยบริการนี้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHOSPCODE.Select()
            Exit Sub
        End If
        ' The table keeps a single row: a row is inserted when the table is empty, and otherwise
        ' an UPDATE with no WHERE gives every row the new values.
        If DialogQuery("SELECT HOSPCODE FROM l_confighcode").Rows.Count = 0 Then
            DialogExec("INSERT INTO l_confighcode (HOSPCODE,HOSPNAME,PROVINCE_ID,HMAIN) VALUES (@p0,@p1,@p2,@p3)", txtHOSPCODE.Text.Trim, dt.Rows(0)("HOSPNAME"), dt.Rows(0)("PROVINCE_ID"), txtHMAIN.Text.Trim)
        Else
            DialogExec("UPDATE l_confighcode SET HOSPCODE = @p0,HOSPNAME = @p1,PROVINCE_ID = @p2,HMAIN = @p3", txtHOSPCODE.Text.Trim, dt.Rows(0)("HOSPNAME"), dt.Rows(0)("PROVINCE_ID"), txtHMAIN.Text.Trim)
        End If
        ' The shared vHcode, vHmain and vHname are set as well, so code that reads them afterwards
        ' sees the new unit.
        vHcode = txtHOSPCODE.Text.Trim
        vHmain = txtHMAIN.Text.Trim
        vHname = dt.Rows(0)("HOSPNAME").ToString
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
