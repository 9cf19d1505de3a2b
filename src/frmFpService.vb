''' <summary>
''' Family-planning service for the visit the caller hands over in pPID, sSEQ, sDATE_SERV and
''' sPROVIDER. Save writes one m_fp row (STATUS_AF '2') for the chosen method; the list shows the
''' person's earlier FP services. With no saved visit (empty sSEQ) nothing can be saved.
''' </summary>
Public Class frmFpService

    Private Sub frmFpService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPerson.Text = "PID : " & pPID & "   วันที่รับบริการ : " & sDATE_SERV & "   ผู้ให้บริการ : " & sPROVIDER
        Dim dtType As New DataTable
        dtType.Columns.Add("CODE")
        dtType.Columns.Add("DESCR")
        dtType.Rows.Add("1", "1 : ยาเม็ด")
        dtType.Rows.Add("2", "2 : ยาฉีด")
        dtType.Rows.Add("3", "3 : ห่วงอนามัย")
        dtType.Rows.Add("4", "4 : ยาฝัง")
        dtType.Rows.Add("5", "5 : ถุงยางอนามัย")
        dtType.Rows.Add("6", "6 : หมันชาย")
        dtType.Rows.Add("7", "7 : หมันหญิง")
        With cboFPTYPE
            .DataSource = dtType
            .DisplayMember = "DESCR"
            .ValueMember = "CODE"
            ' Method 1 starts selected, so Save always has an FPTYPE value to write.
            .SelectedIndex = 0
        End With
        ' The place defaults to this unit's own code and can be edited before saving.
        txtFPPLACE.Text = vHcode

        With ListView1
            .Columns.Add("วันที่รับบริการ", 110, HorizontalAlignment.Center)
            .Columns.Add("วิธีการคุมกำเนิด", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่", 90, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 190, HorizontalAlignment.Left)
        End With
        ' Saving needs both a person and a visit sequence; without either, the history can still
        ' be browsed.
        cmdSave.Enabled = (sSEQ <> "" And pPID <> "")
        ShowData()
    End Sub

    Private Sub ShowData()
        ListView1.Items.Clear()
        ' Rows with STATUS_AF '8' are cancelled ones and are left out of the history.
        Dim dt As DataTable = DialogQuery("SELECT DATE_SERV,FPTYPE,FPPLACE,PROVIDER FROM m_fp WHERE PID = @p0 AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC", pPID)
        For Each r As DataRow In dt.Rows
            Dim d As String = r("DATE_SERV").ToString
            ' A stored yyyymmdd value becomes day/month/Thai year, the year being the stored year
            ' plus 543; a value shorter than eight characters is shown as stored.
            Dim item As ListViewItem = ListView1.Items.Add(If(d.Length >= 8, d.Substring(6, 2) & "/" & d.Substring(4, 2) & "/" & (CInt(d.Substring(0, 4)) + 543), d))
            ' The stored method code is looked up in the combo's own table to show its
            ' description; an unknown code is shown as stored.
            Dim fpType As DataRow() = CType(cboFPTYPE.DataSource, DataTable).Select("CODE = '" & r("FPTYPE").ToString.Replace("'", "") & "'")
            item.SubItems.Add(If(fpType.Length > 0, fpType(0)("DESCR").ToString, r("FPTYPE").ToString))
            item.SubItems.Add(r("FPPLACE").ToString)
            ' The provider column shows the name looked up for each row's stored provider code.
            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(r("PROVIDER").ToString))
            If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Each click writes one new row with STATUS_AF '2'; the date goes through DialogDate, and
        ' the provider is the visit's sPROVIDER, not a field on this form.
        DialogExec("INSERT INTO m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,'2')", _
                   vHcode, pPID, sSEQ, DialogDate(sDATE_SERV), cboFPTYPE.SelectedValue, txtFPPLACE.Text, sPROVIDER, DialogNow(), vUSERID)
        Me.Close()
    End Sub

    Private Sub frmFpService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
