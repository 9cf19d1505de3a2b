Imports Microsoft.Reporting.WinForms

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub cmdPDx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPDx.Click
        ' The primary-diagnosis check filters on sex, so nothing opens until tmpSex is known.
        If tmpSex = "" Then Exit Sub

        ModVariable.sPDx = True
        Dim frm As New frmICD10Select
        frm.ShowDialog()
        ModVariable.sPDx = False

        ' An empty sDIAGCODE means nothing was picked, and the fields keep their old values.
        If ModVariable.sDIAGCODE <> "" Then
            txtPDx.Text = ModVariable.sDIAGCODE

            Dim tmpWho As String = ""
            Dim tmpM10 As String = ""
            Dim tmpM10D As String = ""
            Dim tmpAgeW As String = ""
            Dim tmpSex2 As String = ""

            ' The query keeps rows with SEX <> tmpSex2, so tmpSex "1" rejects codes marked 'F' and
            ' "2" rejects codes marked 'M'. Any other value leaves tmpSex2 empty.
            If tmpSex = "1" Then tmpSex2 = "F" Else If tmpSex = "2" Then tmpSex2 = "M"
            ' The three switches build an OR list. For example, vICD10 "1", vICD10TM "0" and
            ' vICD10TMD "1" give " WHO = 'Y'  OR 10TMD = 'Y' ".
            If ModVariable.vICD10 = "1" Then tmpWho = " WHO = 'Y' "
            If ModVariable.vICD10TM = "1" And ModVariable.vICD10 = "1" Then tmpM10 = " OR 10TM = 'Y' " Else If ModVariable.vICD10TM = "1" And ModVariable.vICD10 = "0" Then tmpM10 = " 10TM = 'Y' "
            ' "OR" is added only when an earlier part of the list is already set. With vICD10 "0"
            ' and vICD10TM "1", the result is " 10TM = 'Y'  OR 10TMD = 'Y' ".
            If ModVariable.vICD10TMD = "1" And (ModVariable.vICD10 = "1" Or ModVariable.vICD10TM = "1") Then tmpM10D = " OR 10TMD = 'Y' " Else If ModVariable.vICD10TMD = "1" And ModVariable.vICD10 = "0" And ModVariable.vICD10TM = "0" Then tmpM10D = " 10TMD = 'Y' "


            ' The minimum-days test is added only when years and months are both "0". For tmpAgeD
            ' "12" it appends a test that AGEDMIN is at most 12, inside the age parentheses.
            If tmpAge = "0" And tmpAgeM = "0" Then tmpAgeW = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            ' The description is filled before validation, so it shows even when the code fails
            ' the check.
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
            ' Backslashes and single quotes are doubled before the code goes into the SQL literal,
            ' while the age values go in unquoted. A blank AGEMIN counts as 0 and a blank AGEMAX
            ' as 124. Codes starting with V, W, X or Y are rejected only as primary diagnosis.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & tmpWho & tmpM10 & tmpM10D & ") AND CODE = '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' AND SEX <> '" & tmpSex2 & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & tmpAgeW & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                picPdx.Visible = False
            Else
                ' On failure the suggestion list is hidden, and the warning picture carries the
                ' code's detail text as its tooltip.
                ListView5.Visible = False
                picPdx.Visible = True
                ToolTip1.SetToolTip(picPdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))

            End If
        End If

        ModVariable.sDIAGCODE = ""
    End Sub

    ''' <summary>
    ''' Follows the same flow as cmdPDx_Click, but with no sex guard. An unknown sex leaves tmpSex2
    ''' empty, so the query requires SEX &lt;&gt; ''.
    ''' </summary>
    Private Sub cmdSdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSdx.Click
        ModVariable.sPDx = True
        Dim frm As New frmICD10Select

        frm.ShowDialog()
        If ModVariable.sDIAGCODE <> "" Then
            txtSDx.Text = ModVariable.sDIAGCODE

            Dim tmpWho As String = ""
            Dim tmpM10 As String = ""
            Dim tmpM10D As String = ""
            Dim tmpAgeW As String = ""
            Dim tmpSex2 As String = ""

            If tmpSex = "1" Then tmpSex2 = "F" Else If tmpSex = "2" Then tmpSex2 = "M"
            If ModVariable.vICD10 = "1" Then tmpWho = " WHO = 'Y' "
            If ModVariable.vICD10TM = "1" And ModVariable.vICD10 = "1" Then tmpM10 = " OR 10TM = 'Y' " Else If ModVariable.vICD10TM = "1" And ModVariable.vICD10 = "0" Then tmpM10 = " 10TM = 'Y' "
            If ModVariable.vICD10TMD = "1" And (ModVariable.vICD10 = "1" Or ModVariable.vICD10TM = "1") Then tmpM10D = " OR 10TMD = 'Y' " Else If ModVariable.vICD10TMD = "1" And ModVariable.vICD10 = "0" And ModVariable.vICD10TM = "0" Then tmpM10D = " 10TMD = 'Y' "


            If tmpAge = "0" And tmpAgeM = "0" Then tmpAgeW = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""

            txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
            ' Unlike the primary check, this query has no V/W/X/Y exclusion, so those codes can
            ' pass as secondary diagnoses.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & tmpWho & tmpM10 & tmpM10D & ") AND CODE = '" & txtSDx.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' AND SEX <> '" & tmpSex2 & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & tmpAgeW & ") ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                PicSdx.Visible = False
            Else
                ListView6.Visible = False
                PicSdx.Visible = True
                ToolTip1.SetToolTip(PicSdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtSDx.Text, icdTHAI2))
            End If
        End If

        ModVariable.sDIAGCODE = ""
        txtDIAGTYPE.Select()
        ModVariable.sPDx = False
    End Sub

    Private Sub cmdMedCer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMedCer.Click
        ' The certificate needs a saved visit sequence, and the warning asks the user to save the
        ' service record first.
        If ModVariable.sSEQ = "" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The join adds the Thai description, giving one report row per diagnosis recorded for
        ' this SEQ. With no rows, the table-building block is skipped and dsRpt is bound as it
        ' stands.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = '" & ModVariable.sSEQ.Replace("\", "\\").Replace("'", "''") & "' ")

        If ds.Tables(0).Rows.Count > 0 Then
            Dim rowNo As String = ""
            Dim rparam As String() = Nothing

            ' Fifteen string columns are made by name, FIELD1 to FIELD15, and the col variable
            ' names do not follow the field numbers. Only FIELD1 to FIELD4 and FIELD7 to FIELD9
            ' are filled, so the rest stay DBNull.
            Dim tblQueueTest As DataTable = New DataTable
            tblQueueTest.Clear()
            Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col9 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col2001 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col2 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col3 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col4 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col41 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col42 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col43 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col5 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col6 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col7 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col8 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col10 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col11 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
            tblQueueTest.Columns.Add(col1)
            tblQueueTest.Columns.Add(col9)
            tblQueueTest.Columns.Add(col2001)
            tblQueueTest.Columns.Add(col2)
            tblQueueTest.Columns.Add(col3)
            tblQueueTest.Columns.Add(col4)
            tblQueueTest.Columns.Add(col41)
            tblQueueTest.Columns.Add(col42)
            tblQueueTest.Columns.Add(col43)
            tblQueueTest.Columns.Add(col5)
            tblQueueTest.Columns.Add(col6)
            tblQueueTest.Columns.Add(col7)
            tblQueueTest.Columns.Add(col8)
            tblQueueTest.Columns.Add(col10)
            tblQueueTest.Columns.Add(col11)
            Dim idx As String = ""
            Dim RunSEQ As String = ""
            Try
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim dRow As DataRow

                    idx = CType((i + 1), String)
                    dRow = ds.Tables(0).Rows(i)

                    ' dsRpt is emptied on each pass, but the finished table is added only once
                    ' after the loop, so dsRpt ends with exactly that one table.
                    Me.dsRpt.Tables.Clear() 'reset datatable before call another query
                    Dim rptDr As DataRow = tblQueueTest.NewRow()

                    rptDr.Item("FIELD1") = "สถานพยาบาล " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    rptDr.Item("FIELD2") = System.Windows.Forms.Application.StartupPath & "\Reports\logo.png"
                    ' DATE_SERV is read as yyyyMMdd, and 543 is added to the year before it is
                    ' joined back to the month and day. For example, "20240315" becomes
                    ' "25670315", which is parsed in the current culture and shown as day, full
                    ' month name and year.
                    rptDr.Item("FIELD3") = Date.ParseExact(CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy")

                    ' An empty position ID picks the wording without a licence line. Otherwise the
                    ' licence number is added after the provider's position.
                    If ClsBusiness.Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) = "" Then
                        ' Provider, patient name, insurance number and complaint come from form
                        ' controls, not from dRow, so they are the same on every row. Only the
                        ' address, taken from the row's PID, and the date and description fields
                        ' vary.
                        rptDr.Item("FIELD4") = "                      ข้าพเจ้า " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " ตำแหน่ง " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & vbCrLf & "ได้ทำการตรวจรักษา " & txtName.Text & "    นามสกุล   " & txtLName.Text & "  ที่อยู่ " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dRow("PID")) & vbCrLf & "เลขที่บัตร: " & lblINSID.Text & vbCrLf & "อาการเบื้องต้นที่ตรวจพบ " & txtCHIEFCOMP.Text & vbCrLf
                    Else
                        rptDr.Item("FIELD4") = "                      ข้าพเจ้า " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & " ตำแหน่ง " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & vbCrLf & "เลขที่ใบประกอบวิชาชีพ " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) & " ได้ทำการตรวจรักษา " & txtName.Text & "    นามสกุล   " & txtLName.Text & vbCrLf & "ที่อยู่ " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dRow("PID")) & vbCrLf & "เลขที่บัตร: " & lblINSID.Text & vbCrLf & "อาการเบื้องต้นที่ตรวจพบ " & txtCHIEFCOMP.Text & vbCrLf
                    End If

                    ' FIELD7 holds the diagnosis's Thai description from the l_icd10 join.
                    rptDr.Item("FIELD7") = "   " & dRow("DESC_THAI")
                    ' This repeats the Buddhist-year conversion from FIELD3 inside the certifying
                    ' sentence.
                    rptDr.Item("FIELD8") = "                     ข้าพเจ้าขอรับรองว่าผู้ป่วยได้มาตรวจรักษาในวันที่ " & Date.ParseExact(CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM yyyy") + " จริง"
                    rptDr.Item("FIELD9") = "ขอแสดงความนับถือ" & vbCrLf & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbCrLf & "ตำแหน่ง " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text)

                    tblQueueTest.Rows.Add(rptDr)

                Next
                dsRpt.Tables.Add(tblQueueTest)

            Catch ex As Exception
                ' Any failure while building rows shows the message and exits before the viewer is
                ' set up.
                MessageBox.Show(ex.Message, "Error CER 1", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Dim frm1 As New frmReportView
        Dim rp1 As New ReportParameter("RateId") 'ตัวแปรนี้ จะถูกกำหนดในไฟล์ rdlc
        'Assign the path with the corresponding report
        frm1.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptMedCer.rdlc"
        'Clean up the reportsources
        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        ' FIELD2 holds a file path to the logo, and LocalReport loads file-path images only when
        ' external images are enabled.
        frm1.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The data source name must match the dataset name the report definition uses. DataSources
        ' is cleared first so only this one is bound.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        'Assign the reportsource with the locally prepared datasource
        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is fully configured but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the selected ListView4 item into shared tmp fields and enables the add and delete
    ''' drug buttons. If several items are selected, the last one wins, and lvItem keeps its index.
    ''' </summary>
    Private Sub Listview4Action()
        cmdDrugAdd.Enabled = True
        cmdDrugDel.Enabled = True

        ListView99.Visible = False

        ' In update mode the list values go into the tmpS_ fields, and the main tmp fields are
        ' then reloaded from the stored m_drug_opd row.
        If tmpUpdate = True Then
            For i As Integer = 0 To ListView4.SelectedItems.Count - 1
                Dim ls As ListViewItem = ListView4.SelectedItems.Item(i)
                tmpS_DIDSTD = ls.SubItems(0).Text
                tmpS_LOT_NO = ls.SubItems(15).Text
                tmpS_AMOUNT = ls.SubItems(2).Text
                ' CDbl throws when the price or cost column text is empty or not numeric.
                tmpDRUGPRICE = CDbl(ls.SubItems(11).Text)
                tmpDRUGCOST = CDbl(ls.SubItems(12).Text)
                tmpWITHDRAW_NO = ls.SubItems(16).Text
                tmpDRowID = ls.SubItems(17).Text
                tmpDAmount = ls.SubItems(2).Text
                ' The withdraw date is overwritten only when the column has text, so any earlier
                ' value is kept otherwise.
                If ls.SubItems(19).Text <> "" Then
                    tmpDATEWITHDRAW = ls.SubItems(19).Text
                End If


                lvItem = ls.Index
            Next

            ' tmpDRowID comes from the last selected item. With nothing selected, the previous
            ' value is used. Rows with STATUS_AF '8' are ignored, and if no row matches, the tmp
            ' fields keep their current values.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drug_opd", "WHERE ROWID = '" & tmpDRowID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpDIDSTD = ds.Tables(0).Rows(0)("DIDSTD")
                tmpDAmount = CInt(ds.Tables(0).Rows(0)("AMOUNT"))
                If ds.Tables(0).Rows(0)("PAYPRICE") <> "" Then
                Else

                End If

                tmpDIDSTD = ds.Tables(0).Rows(0)("DIDSTD").ToString
                tmpUNIT = ds.Tables(0).Rows(0)("UNIT").ToString
                ' LOT_NO and WITHDRAW_NO are replaced only when not NULL. In update mode tmpLOT_NO
                ' is not read from the list, so a NULL lot keeps whatever the field held before.
                If IsDBNull(ds.Tables(0).Rows(0)("LOT_NO")) = False Then
                    tmpLOT_NO = ds.Tables(0).Rows(0)("LOT_NO").ToString
                End If

                If IsDBNull(ds.Tables(0).Rows(0)("WITHDRAW_NO")) = False Then
                    tmpWITHDRAW_NO = ds.Tables(0).Rows(0)("WITHDRAW_NO").ToString
                End If
                tmpCHARGEITEM = ds.Tables(0).Rows(0)("CHARGEITEM")
            End If

        Else
            ' Outside update mode, every value comes from the item's columns: 0 drug, 2 amount, 9
            ' charge item, 10 unit, 11 price, 12 cost, 15 lot, 16 withdraw number, 17 row id and
            ' 19 withdraw date.
            For i As Integer = 0 To ListView4.SelectedItems.Count - 1
                Dim ls As ListViewItem = ListView4.SelectedItems.Item(i)
                tmpDIDSTD = ls.SubItems(0).Text
                tmpDAmount = ls.SubItems(2).Text
                tmpUNIT = ls.SubItems(10).Text
                tmpLOT_NO = ls.SubItems(15).Text
                tmpWITHDRAW_NO = ls.SubItems(16).Text
                tmpCHARGEITEM = ls.SubItems(9).Text
                tmpDRowID = ls.SubItems(17).Text
                tmpDRUGPRICE = CDbl(ls.SubItems(11).Text)
                tmpDRUGCOST = CDbl(ls.SubItems(12).Text)
                tmpDATEWITHDRAW = ls.SubItems(19).Text

                lvItem = ls.Index
            Next
        End If
    End Sub

    Private Sub ListView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.Click
        ' Clicks go through Listview4Action so the same loading can be called from other places.
        Listview4Action()
    End Sub

End Class
