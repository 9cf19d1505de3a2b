' Opens the referral and accident dialogs from their boxes and edit buttons by passing a made-up
' F9 or F10 key to the form's KeyDown handler. It also fills the refer-out unit and cause boxes
' and prints the treatment certificate. The certificate builds one report row per diagnosis of the
' saved visit in dsRpt and shows it through frmReportView.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>Ticking the refer-in box, or its edit button, opens the referral dialog as F9 does.</summary>
    Private Sub chkREFERIN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkREFERIN.Click
        ' Only a click that leaves the box ticked opens the dialog; unticking it does not.
        If chkREFERIN.Checked Then frmServiceDoctor_KeyDown(Me, New KeyEventArgs(Keys.F9))
    End Sub

    Private Sub editRefer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editRefer.Click
        ' The edit button opens the dialog whatever the box shows.
        frmServiceDoctor_KeyDown(Me, New KeyEventArgs(Keys.F9))
    End Sub

    ''' <summary>Ticking the accident box, or its edit button, opens the accident dialog as F10 does.</summary>
    Private Sub chkACCIDENT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkACCIDENT.Click
        ' As with refer-in, unticking the accident box opens nothing.
        If chkACCIDENT.Checked Then frmServiceDoctor_KeyDown(Me, New KeyEventArgs(Keys.F10))
    End Sub

    Private Sub editAccident_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editAccident.Click
        frmServiceDoctor_KeyDown(Me, New KeyEventArgs(Keys.F10))
    End Sub

    ''' <summary>The refer-out unit picked in frmHospSearch, shown with its name.</summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frmS As New frmHospSearch
        frmS.ShowDialog()
        ' frmHospSearch hands its pick back in vTmpHcode, which is cleared once copied so the
        ' value is not left for another caller.
        txtREFEROUTHOSP.Text = vTmpHcode
        vTmpHcode = ""
        lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
    End Sub

    Private Sub cboCAUSEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCAUSEOUT.SelectionChangeCommitted
        ' The chosen cause code goes into the text box, and focus moves to save.
        txtCAUSEOUT.Text = cboCAUSEOUT.SelectedValue
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Prints the certificate that the patient was treated at the saved visit (rptMedCer, data source
    ''' DataSet20F), one row per diagnosis of the visit, as frmService's cmdMedCer does.
    ''' </summary>
    Private Sub cmdMedCer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMedCer.Click
        ' An empty sSEQ means there is no saved visit whose diagnoses can be read.
        If sSEQ = "" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim RptTable As New DataTable
        ' The fifteen string columns FIELD1 to FIELD15 match the report, and only FIELD1, 2, 3, 4,
        ' 7, 8 and 9 are filled.
        For i As Integer = 1 To 15
            RptTable.Columns.Add("FIELD" & i, GetType(String))
        Next
        ' The provider's name, position and licence number are looked up once, outside the loop.
        Dim provider As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
        Dim position As String = ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text)
        Dim licence As String = ClsBusiness.Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text)
        ' The inner join with l_icd10 drops diagnoses that have no matching code, and a visit with
        ' no matching rows gives an empty report.
        For Each dRow As DataRow In DialogQuery("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = @p0", sSEQ).Rows
            ' DATE_SERV is read as yyyyMMdd text. 543 is added to the four year digits before they
            ' are joined back to the month and day digits and parsed in the current culture, and
            ' the result is written with the full month name.
            Dim servDate As String = Date.ParseExact(CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
            Dim address As String = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dRow("PID"))
            Dim rptDr As DataRow = RptTable.NewRow()
            rptDr("FIELD1") = "สถานพยาบาล " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' The logo is passed as a file path, which the report can show only because
            ' EnableExternalImages is set below.
            rptDr("FIELD2") = Application.StartupPath & "\Reports\logo.png"
            rptDr("FIELD3") = servDate
            ' Without a licence number, the text leaves out the licence part and keeps the address
            ' on the name line.
            If licence = "" Then
                rptDr("FIELD4") = "                      ข้าพเจ้า " & provider & " ตำแหน่ง " & position & vbCrLf & "ได้ทำการตรวจรักษา " & txtName.Text & "    นามสกุล   " & txtLName.Text & "  ที่อยู่ " & address & vbCrLf & "เลขที่บัตร: " & lblINSID.Text & vbCrLf & "อาการเบื้องต้นที่ตรวจพบ " & txtCHIEFCOMP.Text & vbCrLf
            Else
                rptDr("FIELD4") = "                      ข้าพเจ้า " & provider & " ตำแหน่ง " & position & vbCrLf & "เลขที่ใบประกอบวิชาชีพ " & licence & " ได้ทำการตรวจรักษา " & txtName.Text & "    นามสกุล   " & txtLName.Text & vbCrLf & "ที่อยู่ " & address & vbCrLf & "เลขที่บัตร: " & lblINSID.Text & vbCrLf & "อาการเบื้องต้นที่ตรวจพบ " & txtCHIEFCOMP.Text & vbCrLf
            End If
            rptDr("FIELD7") = "   " & dRow("DESC_THAI")
            rptDr("FIELD8") = "                     ข้าพเจ้าขอรับรองว่าผู้ป่วยได้มาตรวจรักษาในวันที่ " & servDate & " จริง"
            rptDr("FIELD9") = "ขอแสดงความนับถือ" & vbCrLf & vbCrLf & provider & vbCrLf & "ตำแหน่ง " & position
            RptTable.Rows.Add(rptDr)
        Next
        ' Clearing dsRpt first makes this table Tables(0), which is bound below.
        dsRpt.Tables.Clear()
        dsRpt.Tables.Add(RptTable)

        Dim frm1 As New frmReportView
        frm1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMedCer.rdlc"
        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        frm1.ReportViewer1.LocalReport.EnableExternalImages = True
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1" the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then Exit Sub
        frm1.ShowDialog()
    End Sub
End Class
