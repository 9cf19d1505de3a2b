' Builds a drug usage summary for a chosen date range, shows it in a list view with cost and sale
' totals, and hands the same rows to a local report or a detail form. cmdProcess_Click runs
' ShowData, which picks one of three grouped queries by cboTYPE_OUT and an optional store filter,
' then passes the result to DisplayData. DisplayData fills ListView1 and, in the same pass, the
' dsRpt table that cmdPrint_Click later binds to the report, so printing reflects the last
' processed query. Double-clicking a row passes its drug id, name and the dates to
' frmDrugUsedDetail through dD_ID, dDNAME, dDate1 and dDate2.
Imports Microsoft.Reporting.WinForms

Public Class frmRptDrugUsed
    ''' <summary>
    ''' Filled by DisplayData and read by cmdPrint_Click, so it holds the rows of the most recent
    ''' successful query.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound Object and its Name and value members are
    ''' resolved at run time.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmRptDrugUsed_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Printing stays disabled until ShowData gets at least one row, because dsRpt is empty
        ' before that.
        cmdPrint.Enabled = False
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 100, HorizontalAlignment.Right)
            ' Zero width hides this column; it still carries the drug id that
            ' ListView1_DoubleClick reads from SubItems(6).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = System.Windows.Forms.View.Details
        ListView1.GridLines = True

        ' Starts in query mode 0, the only mode in which DisplayData sets a report title in
        ' FIELD1.
        cboTYPE_OUT.SelectedIndex = 0

        ' Only stores with STATUS_AF = '1' are offered; with none, the combo and the filter
        ' checkbox are disabled so ShowData always runs unfiltered.
        Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strSQLFunds As String = ""

        ' When checked, rows are limited to withdrawal records whose STORE_TYPE equals the ROWID
        ' picked in cboCUP; a null STORE_TYPE becomes '' and never matches.
        If CheckBox1.Checked = True Then
            strSQLFunds = " AND IFNULL(C.STORE_TYPE,'') = '" & cboCUP.SelectedValue & "'"
        Else
            strSQLFunds = ""
        End If
        ' Totals are reset before querying so an empty result leaves them at zero, since
        ' DisplayData is skipped then.
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        ' Each date string takes the picker's yyyyMMdd text, subtracts 543 from its first four
        ' digits and appends MMdd, e.g. "25670115" gives 2567 - 543 = 2024 and "20240115". Mode 0
        ' sums dispensed rows from m_drug_opd matched to withdrawals by drug, lot and withdraw
        ' number, skipping STATUS_AF '8' and empty lots.
        If cboTYPE_OUT.SelectedIndex = 0 Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,B.DNAME, SUM(A.AMOUNT) AS AMOUNT,A.UNIT,SUM(A.DRUGCOST*A.AMOUNT) AS D_COST,SUM(A.DRUGPRICE*A.AMOUNT) AS DRUG_PRICE", _
                                          " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) JOIN d_drug_withdraw C ON(A.DIDSTD = C.DRUG_ID AND A.LOT_NO = C.LOT_NO AND A.WITHDRAW_NO = C.WITHDRAW_NO)", _
                                          " WHERE A.STATUS_AF <> '8' AND IFNULL(A.LOT_NO,'') <> '' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                          " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strSQLFunds & _
                                          " AND B.STATUS = '1' GROUP BY A.DIDSTD  ORDER BY DNAME")
        ElseIf cboTYPE_OUT.SelectedIndex = 1 Then
            ' Mode 1 sums withdrawals by DATE_OUT for charge items 04, 03 and 17; cost and price
            ' are unit values multiplied by AMOUNT_ALL.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DRUG_ID AS DIDSTD,B.DNAME, SUM(A.AMOUNT_ALL) AS AMOUNT,A.SUB_UNIT AS UNIT,SUM(A.UNIT_COST*A.AMOUNT_ALL) AS D_COST,SUM(A.UNIT_PRICE*A.AMOUNT_ALL) AS DRUG_PRICE", _
                                          " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", _
                                          " WHERE (DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                          " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strSQLFunds & _
                                          " AND CHARGEITEM IN('04','03','17')  GROUP BY A.DRUG_ID  ORDER BY DNAME")
        ElseIf cboTYPE_OUT.SelectedIndex = 2 Then
            ' Mode 2 uses the same shape as mode 1 but only charge item 10 with TYPE_OUT '2'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DRUG_ID AS DIDSTD,B.DNAME, SUM(A.AMOUNT_ALL) AS AMOUNT,A.SUB_UNIT AS UNIT,SUM(A.UNIT_COST*A.AMOUNT_ALL) AS D_COST,SUM(A.UNIT_PRICE*A.AMOUNT_ALL) AS DRUG_PRICE", _
                                          " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", _
                                          " WHERE (DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                          " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strSQLFunds & _
                                          " AND CHARGEITEM IN('10') AND TYPE_OUT = '2' GROUP BY A.DRUG_ID  ORDER BY DNAME")
        End If
        ' Print is enabled only when rows come back; otherwise the list is cleared so no rows from
        ' an earlier run remain.
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ds As DataSet)
        Dim I As Integer
        Dim II As Integer
        Dim TOTAL_RECORD As String = ""

        'SHOW ITEM
        Dim dt As New System.Data.DataTable
        dt.Clear()
        Dim dr As System.Data.DataRow
        ' All thirteen report columns are strings; values assigned below are converted to text,
        ' and FIELD5, FIELD6 and FIELD11 to FIELD13 are never set here so they stay null.
        Dim dc1 As New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dc2 As New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dc3 As New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dc4 As New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dc5 As New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dc6 As New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dc7 As New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dc8 As New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dc9 As New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dc10 As New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dc11 As New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dc12 As New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dc13 As New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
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
            ListView1.BeginUpdate()

            ' One pass builds both the visible list and the report table, keeping their row
            ' numbering identical.
            For I = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)

                TOTAL_RECORD = (I + 1).ToString
                With ListView1.Items.Add(TOTAL_RECORD)
                    If Not IsDBNull(dr("DNAME")) Then
                        .SubItems.Add(dr("DNAME"))
                    Else
                        .SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("AMOUNT")) Then
                        ' CInt rounds to the nearest whole number with ties to even, so 2.5 shows
                        ' as 2 and 3.5 as 4.
                        .SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                    Else
                        .SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        ' The stored unit code is turned into a display name through a lookup on
                        ' each row, here and again for the report.
                        .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        .SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("D_COST")) Then
                        .SubItems.Add(CDbl(dr("D_COST")).ToString("#,##0.00"))
                    Else
                        ' Null cost or price is shown as "0.00" so the total loop below can still
                        ' convert the text.
                        .SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        .SubItems.Add(CDbl(dr("DRUG_PRICE")).ToString("#,##0.00"))
                    Else
                        .SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        .SubItems.Add(dr("DIDSTD"))
                    Else
                        .SubItems.Add("")
                    End If

                    ' Even indexes get a tinted background, giving alternating row colours.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If
                End With
                '------------------------------
                dsRpt.Tables.Clear()
                'SHOW ITEM
                Dim drit As System.Data.DataRow = dt.NewRow
                ' FIELD1 is only filled in mode 0; in modes 1 and 2 it stays null.
                If cboTYPE_OUT.SelectedIndex = 0 Then
                    If CheckBox1.Checked = True Then
                        drit("FIELD1") = "รายงายการใช้ยาและเวชภัณฑ์จากคลังยาภายนอก  (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                    Else
                        drit("FIELD1") = "รายงายการใช้ยาและเวชภัณฑ์จากคลังยาภายนอก"
                    End If
                End If
                ' Header text combines vHname, with one abbreviation expanded to its full wording,
                ' and the date range formatted with d MMM yyyy under the current culture.
                drit("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประมวลผลตั้งแต่วันที่  " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                drit("FIELD3") = TOTAL_RECORD
                drit("FIELD4") = dr("DNAME")
                ' The report receives the raw query values, not the formatted list text.
                drit("FIELD7") = dr("AMOUNT")
                drit("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT"))
                drit("FIELD9") = dr("D_COST")
                drit("FIELD10") = dr("DRUG_PRICE")
                dt.Rows.Add(drit)

            Next
            ' Added once after the loop, so dsRpt ends up with this single table; an exception
            ' skips this and the totals below.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Dim SUM_PRICE As Double
        Dim SUM_PAY As Double
        ' Totals are rebuilt from the list text of the cost (4) and sale (5) columns, relying on
        ' implicit String-to-Double conversion of values such as "1,234.50".
        For II = 0 To ListView1.Items.Count - 1
            SUM_PRICE = SUM_PRICE + ListView1.Items(II).SubItems(4).Text
            SUM_PAY = SUM_PAY + ListView1.Items(II).SubItems(5).Text
        Next
        lblSumPriceAll.Text = SUM_PRICE.ToString("#,##0.00")
        lblSumPayAll.Text = SUM_PAY.ToString("#,##0.00")
    End Sub


    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ShowData()
    End Sub

    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Dim rpt As New frmReportView
        Dim rid = New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report file is loaded from a Reports folder beside the executable.
        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugUsed.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name has to match the dataset name the report definition expects, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' With strForTest set to "1" the report is prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rpt.ShowDialog()
        End If
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ' With several rows selected the last one wins; with none, the variables keep whatever
        ' they held.
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvw As System.Windows.Forms.ListViewItem = ListView1.SelectedItems(I)
            dD_ID = lvw.SubItems(6).Text
            dDNAME = lvw.SubItems(1).Text
        Next
        ' Dates are converted exactly as in ShowData so the detail form can use the same range.
        dDate1 = DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        dDate2 = DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        '----------------------------
        Dim frm As New frmDrugUsedDetail
        frm.ShowDialog()
        ' Cleared after the modal form closes so a later double-click with no selection does not
        ' reuse this drug.
        dD_ID = ""
        dDNAME = ""
    End Sub
End Class
