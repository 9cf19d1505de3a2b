''' <summary>
''' Shows one claim reply row of m_chi_rep_a (CHI_ROWID handed over in sROWID_NB) and explains each
''' code of its CHECKCODE list from the social-security error list, or the civil-servant one.
''' </summary>
Public Class frmSSOPerror

    Private Sub frmSSOPerror_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 90, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 560, HorizontalAlignment.Left)
        End With
        Dim dt As DataTable = DialogQuery("SELECT REP,STATION,INVNO,PID,AMOUNT,CLAIMAMOUNT,CHECKCODE FROM m_chi_rep_a WHERE CHI_ROWID = @p0", sROWID_NB)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        lblClaim.Text = "REP : " & r("REP").ToString & "   STATION : " & r("STATION").ToString & "   INVNO : " & r("INVNO").ToString & "   PID : " & r("PID").ToString & _
                        "   ยอดเบิก : " & r("AMOUNT").ToString & "   ได้รับ : " & r("CLAIMAMOUNT").ToString
        For Each code As String In r("CHECKCODE").ToString.Split(","c)
            code = code.Trim
            If code = "" Then Continue For
            Dim d As DataTable = DialogQuery("SELECT ERROR_DESC FROM l_ssop_error WHERE ERROR_CODE = @p0 UNION ALL SELECT ERROR_DESC FROM l_csmbs_error WHERE ERROR_CODE = @p0", code)
            Dim item As ListViewItem = ListView1.Items.Add(code)
            item.SubItems.Add(If(d.Rows.Count > 0, d.Rows(0)("ERROR_DESC").ToString, ""))
        Next
    End Sub
End Class
