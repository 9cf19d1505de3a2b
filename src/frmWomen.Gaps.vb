Partial Public Class frmWomen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the person whose encoded CID is in tmpCID into the person boxes, and her active
    ''' m_women record, if any, into the family-planning boxes.
    ''' </summary>
    Private Sub SearchData()
        Dim dt As DataTable = DialogQuery("SELECT PID,HN,CID,PRENAME,NAME,LNAME FROM m_person WHERE CID = @p0 AND STATUS_AF <> '8'", tmpCID)
        If dt.Rows.Count = 0 Then Exit Sub
        ClearDataWomen()
        Dim r As DataRow = dt.Rows(0)
        tmpPID = r("PID").ToString
        pPID = tmpPID
        txtPID.Text = tmpPID
        txtHN.Text = r("HN").ToString
        txtCID.Text = Decode(r("CID").ToString)
        txtName.Text = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & Decode(r("NAME").ToString)
        txtLName.Text = Decode(r("LNAME").ToString)
        Dim dw As DataTable = DialogQuery("SELECT ROWID FROM m_women WHERE PID = @p0 AND STATUS_AF <> '8'", tmpPID)
        If dw.Rows.Count > 0 Then tmpROWID = dw.Rows(0)("ROWID").ToString
        ShowDataField()
        CheckData()
        tmpEnter = False
    End Sub

    ''' <summary>
    ''' Fills ListView1 with the married women aged 15 to 49 still in the area, with their active
    ''' m_women record where there is one: optSelect1 all of them, optSelect2 those not yet
    ''' surveyed, optSelect3 those surveyed. With RadioButton2 a survey counts only when it was
    ''' updated on or after txtDATE_SERV; chkVill keeps the village chosen in cboVillage.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim sql As String = "SELECT B.ROWID,A.PID,A.HN,A.CID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,B.FPTYPE,B.NOFPCAUSE,B.TOTALSON,B.NUMBERSON,B.ABORTION,B.STILLBIRTH,B.D_UPDATE,A.TYPEAREA,B.STATUS_AF AS STATUS_AF_X " & _
            "FROM m_person A LEFT JOIN m_women B ON(A.PID = B.PID AND B.STATUS_AF <> '8') LEFT JOIN m_home C ON(A.HID = C.HID) " & _
            "WHERE A.STATUS_AF <> '8' AND A.SEX = '2' AND A.MSTATUS = '2' AND A.DISCHARGE = '9' AND TIMESTAMPDIFF(YEAR,A.BIRTH,CURDATE()) BETWEEN 15 AND 49"
        Dim vDate As String = ""
        If RadioButton2.Checked AndAlso CheckDate(txtDATE_SERV.Text) Then vDate = DialogDate(txtDATE_SERV.Text)
        If optSelect2.Checked Then sql = sql & " AND (B.ROWID IS NULL OR SUBSTR(B.D_UPDATE,1,8) < @p0)"
        If optSelect3.Checked Then sql = sql & " AND B.ROWID IS NOT NULL AND SUBSTR(B.D_UPDATE,1,8) >= @p0"
        Dim vVillage As String = ""
        If chkVill.Checked AndAlso cboVillage.SelectedValue IsNot Nothing Then
            vVillage = cboVillage.SelectedValue.ToString
            sql = sql & " AND CONCAT(C.TAMBON,C.VILLAGE) = @p1"
        End If
        Dim dt As DataTable = DialogQuery(sql & " ORDER BY C.VILLAGE,C.HOUSE+0,A.NAME", vDate, vVillage)
        DisplayData(dt.DataSet)
        Label17.Text = "จำนวน " & dt.Rows.Count.ToString("#,##0") & " รายการ"
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Empties the person and family-planning boxes, as other forms loop over their group boxes.</summary>
    Private Sub ClearData()
        For Each c As Control In Me.Controls
            If c.GetType Is GetType(GroupBox) Then
                For Each c1 As Control In c.Controls
                    If c1.GetType Is GetType(MaskedTextBox) Then CType(c1, MaskedTextBox).Clear()
                    If c1.GetType Is GetType(TextBox) Then CType(c1, TextBox).Clear()
                Next
            End If
        Next
        tmpPID = ""
        tmpCID = ""
        ClearDataWomen()
    End Sub

    ''' <summary>Empties the family-planning record of GroupBox2 so a new one can be typed for the person.</summary>
    Private Sub ClearDataWomen()
        For Each c As Control In GroupBox2.Controls
            If c.GetType Is GetType(MaskedTextBox) Then CType(c, MaskedTextBox).Clear()
            If c.GetType Is GetType(TextBox) Then CType(c, TextBox).Clear()
        Next
        For Each p As Panel In New Panel() {Panel1, Panel2}
            For Each c As Control In p.Controls
                If TypeOf c Is RadioButton Then CType(c, RadioButton).Checked = False
            Next
        Next
        lblUpdate.Text = ""
        Label24.Text = ""
        tmpROWID = ""
        tmpUpdate = False
        cmdDel.Enabled = False
        cmdSave.Enabled = (txtPID.Text <> "")
    End Sub

End Class
