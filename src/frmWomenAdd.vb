''' <summary>
''' Women-of-reproductive-age record (m_women) of the person handed over in pPID: it loads the
''' person's active row and Save updates it, or adds one when there is none, with STATUS_AF '2',
''' as the women's register does.
''' </summary>
Public Class frmWomenAdd

    Private Sub frmWomenAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtFp As New DataTable
        dtFp.Columns.Add("CODE")
        dtFp.Columns.Add("DESCR")
        ' Each entry's first character becomes its CODE, so an entry starting "9 : " stores "9".
        ' This works only because every code here is a single digit.
        For Each s As String In New String() {"1 : ยาเม็ด", "2 : ยาฉีด", "3 : ห่วงอนามัย", "4 : ยาฝัง", "5 : ถุงยางอนามัย", "6 : หมันชาย", "7 : หมันหญิง", "8 : นับระยะปลอดภัย", "9 : ไม่คุมกำเนิด"}
            dtFp.Rows.Add(s.Substring(0, 1), s)
        Next
        With cboFPTYPE
            .DataSource = dtFp
            .DisplayMember = "DESCR"
            .ValueMember = "CODE"
        End With
        Dim dtNo As New DataTable
        dtNo.Columns.Add("CODE")
        dtNo.Columns.Add("DESCR")
        ' A blank row shown as "-" lets NOFPCAUSE be empty; setting SelectedValue to "" selects
        ' it.
        dtNo.Rows.Add("", "-")
        For Each s As String In New String() {"1 : ต้องการมีบุตร", "2 : หมันธรรมชาติ", "3 : อื่นๆ"}
            dtNo.Rows.Add(s.Substring(0, 1), s)
        Next
        With cboNOFPCAUSE
            .DataSource = dtNo
            .DisplayMember = "DESCR"
            .ValueMember = "CODE"
        End With

        lblPerson.Text = "PID : " & pPID
        ' Starting from m_person with a LEFT JOIN gives a row for the person even when there is no
        ' active m_women record. In that case the women columns are null and read as empty text.
        Dim dt As DataTable = DialogQuery("SELECT A.FPTYPE,A.NOFPCAUSE,A.TOTALSON,A.NUMBERSON,A.ABORTION,A.STILLBIRTH,B.PRENAME,B.NAME,B.LNAME FROM m_person B LEFT JOIN m_women A ON(A.PID = B.PID AND A.STATUS_AF <> '8') WHERE B.PID = @p0", pPID)
        If dt.Rows.Count > 0 Then
            Dim r As DataRow = dt.Rows(0)
            lblPerson.Text = "PID : " & pPID & "  " & ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString)
            ' An empty FPTYPE leaves the list's first entry selected, so a new record offers code
            ' 1 by default.
            If r("FPTYPE").ToString <> "" Then cboFPTYPE.SelectedValue = r("FPTYPE").ToString
            cboNOFPCAUSE.SelectedValue = r("NOFPCAUSE").ToString
            txtTOTALSON.Text = r("TOTALSON").ToString
            txtNUMBERSON.Text = r("NUMBERSON").ToString
            txtABORTION.Text = r("ABORTION").ToString
            txtSTILLBIRTH.Text = r("STILLBIRTH").ToString
        End If
        ' This is set after loading, so a stored method 9 opens the cause list and any other
        ' method keeps it closed.
        cboNOFPCAUSE.Enabled = (cboFPTYPE.SelectedValue = "9")
    End Sub

    Private Sub cboFPTYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFPTYPE.SelectionChangeCommitted
        ' A cause for not using a method applies only to "9 : not using one".
        cboNOFPCAUSE.Enabled = (cboFPTYPE.SelectedValue = "9")
        ' Clearing picks the blank row, so Save writes an empty NOFPCAUSE for every method except
        ' 9.
        If Not cboNOFPCAUSE.Enabled Then cboNOFPCAUSE.SelectedValue = ""
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' IsNumeric accepts text such as "1.5" or "-2", so only empty or non-numeric counts are
        ' refused here. The first bad box gets the focus.
        For Each t As TextBox In New TextBox() {txtTOTALSON, txtNUMBERSON, txtABORTION, txtSTILLBIRTH}
            If Not IsNumeric(t.Text) Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                t.Select()
                Exit Sub
            End If
        Next
        Dim dUpdate As String = DialogNow()
        ' The record is checked again at save time to choose between INSERT and UPDATE, rather
        ' than relying on what loading found.
        Dim dt As DataTable = DialogQuery("SELECT ROWID FROM m_women WHERE PID = @p0 AND STATUS_AF <> '8'", pPID)
        If dt.Rows.Count = 0 Then
            DialogExec("INSERT INTO m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,'2')", _
                       vHcode, pPID, cboFPTYPE.SelectedValue, cboNOFPCAUSE.SelectedValue, txtTOTALSON.Text, txtNUMBERSON.Text, txtABORTION.Text, txtSTILLBIRTH.Text, dUpdate, vUSERID)
        Else
            ' The WHERE clause matches every active row of the person, not a single ROWID, and
            ' STATUS_AF is set to '2' just as on insert.
            DialogExec("UPDATE m_women SET FPTYPE = @p0,NOFPCAUSE = @p1,TOTALSON = @p2,NUMBERSON = @p3,ABORTION = @p4,STILLBIRTH = @p5,D_UPDATE = @p6,USER_REC = @p7,STATUS_AF = '2' WHERE PID = @p8 AND STATUS_AF <> '8'", _
                       cboFPTYPE.SelectedValue, cboNOFPCAUSE.SelectedValue, txtTOTALSON.Text, txtNUMBERSON.Text, txtABORTION.Text, txtSTILLBIRTH.Text, dUpdate, vUSERID, pPID)
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub frmWomenAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
