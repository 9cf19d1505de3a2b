' Builds a per-drug comparison of how much of each drug was used over a chosen date range against
' the amount withdrawn before that range began. The load handler sets up the list columns and the
' store picker. The process button queries usage totals and passes them to DisplayData, which runs
' two more queries for each drug, fills the list and builds the report table held in dsRpt.
' Printing binds that table to a local report, and clicking a row hands the drug and the date
' range to a detail form through shared variables.
Imports Microsoft.Reporting.WinForms
Public Class frmDrugOutUseTime

    ''' <summary>
    ''' Holds the report table built by the last DisplayData run; cmdPrint_Click reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are resolved
    ''' late, at run time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    Private Sub frmDrugOutUseTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Print stays disabled until a process run returns rows, so dsRpt is never read before it
        ' has a table.
        cmdPrint.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim DsStore As DataSet

        DsStore = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        ' With no active store, the store filter cannot be chosen, so both the combo and the
        ' checkbox that turns the filter on are disabled.
        If DsStore.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = DsStore.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If


    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim DsDrugopd As DataSet

        ' Each date is turned into a query string by taking the first four characters, subtracting
        ' 543 after implicit numeric conversion, and appending the rest; "25670115" becomes
        ' "20240115". Rows with status '8' or an empty lot or withdraw number are left out, and
        ' amounts are summed per drug.
        DsDrugopd = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,B.DNAME,SUM(A.AMOUNT) AS m_AMOUNT,A.UNIT", _
                                                         "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) ", _
                                                         " WHERE (DATE_SERV >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_SERV <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND A.STATUS_AF <> '8' AND IFNULL(A.LOT_NO,'') <> '' AND IFNULL(A.WITHDRAW_NO,'') <> ''  GROUP BY A.DIDSTD ORDER BY A.DNAME ")

        ' An empty result clears the list but leaves dsRpt unchanged, so print is disabled to keep
        ' the older table from being printed.
        If DsDrugopd.Tables(0).Rows.Count > 0 Then
            DisplayData(DsDrugopd)
            Label14.Text = "จำนวน " & DsDrugopd.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills one list row and one report row per drug. The "available" figure is stock withdrawn up
    ''' to the start date minus usage before that date. "Remaining" is available minus the usage in
    ''' the range.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr As String() = Nothing
        Dim RunNo As String = ""
        Dim DAMOUNT As String = ""
        Dim DREST As String = ""
        Dim DSTORE As String = ""
        ' The thirteen string columns match the report's fields; only FIELD1–4 and FIELD7–9 are
        ' filled, and the rest stay null.
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim DsOut As DataSet
        Dim DsBegin As DataSet
        dt.Clear()
        Dim dc1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)

        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the list from redrawing during the loop; EndUpdate comes after the
            ' loop.
            ListView1.BeginUpdate()
            Dim RowCount As Integer


            For RowCount = 0 To ds.Tables(0).Rows.Count - 1
                Dim row1 As DataRow = ds.Tables(0).Rows(RowCount)
                Dim lvwRow As ListViewItem
                RunNo = (RowCount + 1).ToString
                lvwRow = ListView1.Items.Add(RunNo)

                If Not IsDBNull(row1("DIDSTD")) Then
                    lvwRow.SubItems.Add(row1("DIDSTD"))
                Else
                    lvwRow.SubItems.Add("")
                End If

                If Not IsDBNull(row1("DNAME")) Then
                    lvwRow.SubItems.Add(row1("DNAME"))
                Else
                    lvwRow.SubItems.Add("")
                End If
                If Not IsDBNull(row1("m_AMOUNT")) Then
                    lvwRow.SubItems.Add(CInt(row1("m_AMOUNT")).ToString("#,##0"))
                    ' DAMOUNT keeps the raw sum as a string, and a null sum counts as "0" in the
                    ' comparisons below.
                    DAMOUNT = row1("m_AMOUNT")
                Else
                    lvwRow.SubItems.Add("")
                    DAMOUNT = "0"
                End If


                Dim DrugStore As String = ""
                ' The store filter applies only to the withdrawal query; the earlier-usage query
                ' below is not limited by store.
                If CheckBox1.Checked = True Then
                    DrugStore = " AND C.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
                Else
                    DrugStore = ""
                End If
                ' Sums withdrawals of this drug dated on or before the range start. A drug with no
                ' withdrawals returns no row and is handled as zero below.
                DsOut = ClsBusiness.Lc_Business.SELECT_TABLE("SUM((AMOUNT_ALL+0)) AS C_AMOUNT", _
                                                             " d_drug_withdraw A JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO) ", _
                                                             " WHERE DRUG_ID = '" & row1("DIDSTD") & "'" & DrugStore & " AND DATE_OUT <= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'  GROUP BY DRUG_ID ")

                ' Sums usage of this drug strictly before the range start. It uses the same
                ' exclusions as the main query, except that WITHDRAW_NO is compared directly, so a
                ' null value does not match.
                DsBegin = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,SUM(A.AMOUNT) AS m_AMOUNT", _
                                                          "m_drug_opd A ", _
                                                          " WHERE DIDSTD = '" & row1("DIDSTD") & "'  AND (DATE_SERV < '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND A.STATUS_AF <> '8' AND IFNULL(LOT_NO,'') <> '' AND WITHDRAW_NO <> ''  GROUP BY A.DIDSTD ")
                If DsBegin.Tables(0).Rows.Count > 0 Then
                    DSTORE = DsBegin.Tables(0).Rows(0).Item("m_AMOUNT")
                Else
                    DSTORE = "0"
                End If

                If DsOut.Tables(0).Rows.Count > 0 Then
                    ' Example: 500 withdrawn minus 120 used earlier gives an available figure of
                    ' 380.
                    DREST = CInt(DsOut.Tables(0).Rows(0).Item("C_AMOUNT")) - CInt(DSTORE)
                    lvwRow.SubItems.Add(CInt(DREST).ToString("#,##0"))
                Else
                    lvwRow.SubItems.Add("0")
                    DREST = "0"
                End If
                ' Continuing the example, 400 used in the range leaves 380 − 400 = −20. The
                ' subtraction is done in Double and then rounded by CInt.
                lvwRow.SubItems.Add(CInt(CDbl(DREST) - CDbl(DAMOUNT)).ToString("#,##0"))
                If Not IsDBNull(row1("UNIT")) Then
                    lvwRow.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row1("UNIT")))
                Else
                    lvwRow.SubItems.Add("")
                End If
                ' Even-indexed rows get a stripe colour; the orange check below runs afterwards,
                ' so it overrides the stripe.
                If lvwRow.Index Mod 2 = 0 Then
                    lvwRow.BackColor = Color.MintCream
                End If
                ' Orange marks usage greater than the available figure, such as 400 against 380.
                If CInt(DAMOUNT) > CInt(DREST) Then
                    lvwRow.BackColor = Color.Orange
                End If
                ' Clearing inside the loop means dsRpt holds no table until the loop finishes and
                ' adds dt once.
                dsRpt.Tables.Clear()
                dr = dt.NewRow
                dr("FIELD1") = "รายงานจำนวนยาที่ใช้ตามช่วงเวลาและจำนวนยาที่มีอยู่ในคลังภภายนอก"
                ' The unit name is read from the shared vHname, with the abbreviated prefix
                ' replaced by its full form.
                dr("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "บริการวันที่  " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                dr("FIELD3") = RunNo
                dr("FIELD4") = row1("DNAME")
                dr("FIELD7") = row1("m_AMOUNT")
                If Not IsDBNull(row1("UNIT")) Then
                    dr("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row1("UNIT"))
                Else
                    dr("FIELD8") = ""
                End If
                ' The report's FIELD9 holds the available figure; remaining and drug code are not
                ' passed to it.
                dr("FIELD9") = DREST
                dt.Rows.Add(dr)
            Next
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim ReportParameter As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugOutUsed.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name "DataSet20F" has to match the dataset name that the report file expects.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is set up but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub


    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' If several rows are selected, the last one's code and name win.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim LItems As ListViewItem = ListView1.SelectedItems(i)
            dD_ID = LItems.SubItems(1).Text
            dDNAME = LItems.SubItems(2).Text
        Next
        ' Uses the same year conversion as the process queries, so the detail form gets the same
        ' date strings.
        dDate1 = DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        dDate2 = DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim frmSet As New frmDrugOutOverStock
        ' The shared values are set before the modal form opens and cleared after it closes, so
        ' they hold data only while that dialog is up.
        frmSet.ShowDialog()
        dD_ID = ""
        dDNAME = ""
        dDate1 = ""
        dDate2 = ""
    End Sub
End Class
