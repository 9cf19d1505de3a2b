''' <summary>
''' Builds a drug stock-account report for a date range, showing per drug the carried-forward,
''' received, withdrawn and remaining quantities and values. The process button first copies receipt
''' costs onto matching withdrawal rows, then insert1 rebuilds r_drug_in_acc with receipt totals and
''' updateWITHDRAW adds withdrawal totals to the rows insert1 created, so the two must run in that
''' order. showdata then filters that table by category and optional store, and DisplayData2 fills
''' the ListView and, alongside it, the dsRpt table. The print button hands dsRpt to the report
''' viewer, and it is enabled only after showdata has found rows.
''' </summary>
Public Class frmDrugInReportAccount
    ''' <summary>
    ''' Holds the single report table built by DisplayData2; cmdPrint reads its first table, so it
    ''' must be filled before printing.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound; the same instance is reused and rebound to the
    ''' current table on every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Sets up the eleven ListView columns in the order DisplayData2 adds subitems, and loads the
    ''' store list used by the optional store filter.
    ''' </summary>
    Private Sub frmDrugInReportAccount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stays disabled until showdata finds rows, because dsRpt is empty before that.
        cmdPrint.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ยาและเวชภัณฑ์", 200, HorizontalAlignment.Left)
            .Columns.Add("ยอดยกมา", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่ายกมา", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่ารับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าจ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าคงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim dsst As DataSet
        ' Only active stores are listed; when there are none, the store combo and its checkbox are
        ' disabled so showdata never adds a store condition.
        dsst = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If dsst.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dsst.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Copies unit, cost and prices from each receipt row onto withdrawal rows with the same
        ' lot and drug, so that the withdrawal cost sums in updateWITHDRAW use the receipt cost.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(" d_drug_withdraw A JOIN d_drug_in B ON(A.LOT_NO = B.LOT_NO AND A.DRUG_ID = B.DRUG_ID) ", " A.UNIT = B.UNIT,A.COST = B.COST,A.UNIT_COST = B.UNIT_COST,A.UNIT_PRICE = B.UNIT_PRICE ")

        insert1()
        updateWITHDRAW()
        showdata()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds r_drug_in_acc with one row per active drug in l_drugprice, holding received
    ''' quantity and value before the start date and within the range. The picker's "yyyyMMdd" year
    ''' is expected in the Buddhist era and has 543 subtracted, e.g. "25670315" gives 2024 &amp;
    ''' "0315" = 20240315, which is compared unquoted against DATE_IN. Before means DATE_IN &lt;
    ''' start; the range is start &lt;= DATE_IN &lt;= end, inclusive at both ends. The LEFT JOIN
    ''' keeps drugs with no receipts, and their CASE sums come out as 0.
    ''' </summary>
    Private Sub insert1()
        Dim ds As New DataSet
        ' The table is emptied first so repeated runs do not pile up rows from earlier date
        ' ranges.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" r_drug_in_acc")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,DIDSTD,A.UNIT," &
                                                  "SUM(CASE WHEN DATE_IN < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.AMOUNT ELSE 0 END) AS AMOUNT_BF," &
                                                    "ROUND(SUM(CASE WHEN DATE_IN < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.AMOUNT * A.COST ELSE 0 END),2) AS COST_BF," &
                                                    "SUM(CASE WHEN DATE_IN >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " AND DATE_IN <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.AMOUNT ELSE 0 END) AS AMOUNT_IN," &
                                                    "ROUND(SUM(CASE WHEN DATE_IN >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " AND DATE_IN <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.AMOUNT * A.COST ELSE 0 END),2) AS COST_IN",
                                       "l_drugprice C LEFT JOIN d_drug_in A ON(A.DRUG_ID = C.DIDSTD) LEFT JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO) ",
                                       " WHERE C.STATUS = '1' GROUP BY DIDSTD ORDER BY DNAME ")
        ' Each result row is inserted as quoted text, so the sums are stored in whatever form they
        ' were converted to as strings.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" r_drug_in_acc (CHARGEITEM,DIDSTD,AMOUNT_BF,COST_BF,AMOUNT_IN,COST_IN,UNIT)  ", "'" & ds.Tables(0).Rows(i)("CHARGEITEM") & "','" & ds.Tables(0).Rows(i)("DIDSTD") & "','" & ds.Tables(0).Rows(i)("AMOUNT_BF") & "','" & ds.Tables(0).Rows(i)("COST_BF") & "','" & ds.Tables(0).Rows(i)("AMOUNT_IN") & "','" & ds.Tables(0).Rows(i)("COST_IN") & "','" & ds.Tables(0).Rows(i)("UNIT") & "' ")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Totals withdrawals per drug, leaving out rows with STATUS_AF '8', and writes them onto the
    ''' matching r_drug_in_acc rows. The aliases reuse receipt names: AMOUNT_BF goes to
    ''' AMOUNT_BF_OUT, COST_BF to COST_BF_OUT, AMOUNT_IN (withdrawn quantity in range) to
    ''' AMOUNT_OUT, AMOUNT_OUT (sum of AMOUNT_UNIT) to SUB_AMOUNT_OUT, and COST_IN to COST_OUT. A
    ''' drug that has withdrawals but no row from insert1 matches nothing and is left out.
    ''' </summary>
    Private Sub updateWITHDRAW()
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID," &
                                                  "SUM(CASE WHEN DATE_OUT < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.WITHDRAW ELSE 0 END) AS AMOUNT_BF," &
                                                    "ROUND(SUM(CASE WHEN DATE_OUT < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.WITHDRAW * A.COST ELSE 0 END),2) AS COST_BF," &
                                                    "SUM(CASE WHEN DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.WITHDRAW ELSE 0 END) AS AMOUNT_IN," &
                                                    "SUM(CASE WHEN DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.AMOUNT_UNIT ELSE 0 END) AS AMOUNT_OUT," &
                                                    "ROUND(SUM(CASE WHEN DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                                    " THEN A.WITHDRAW * A.COST ELSE 0 END),2) AS COST_IN",
                                       "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ",
                                       " WHERE A.STATUS_AF <> '8' GROUP BY DRUG_ID ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Matches on DIDSTD, so only rows that insert1 created are updated.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc ", " AMOUNT_BF_OUT = '" & ds.Tables(0).Rows(i)("AMOUNT_BF") & "',COST_BF_OUT = '" & ds.Tables(0).Rows(i)("COST_BF") & "',AMOUNT_OUT = '" & ds.Tables(0).Rows(i)("AMOUNT_IN") & "',SUB_AMOUNT_OUT = '" & ds.Tables(0).Rows(i)("AMOUNT_OUT") & "',COST_OUT = '" & ds.Tables(0).Rows(i)("COST_IN") & "' ", "  DIDSTD = '" & ds.Tables(0).Rows(i)("DRUG_ID") & "'")
            Next
            ' Drugs with no withdrawals keep NULL in the withdrawal columns, and NULL would make
            ' the arithmetic in showdata NULL, so these are set to 0. These updates run only when
            ' the withdrawal query returned rows.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc", " AMOUNT_BF_OUT = '0' ", " AMOUNT_BF_OUT IS NULL ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc", " COST_BF_OUT = '0' ", " COST_BF_OUT IS NULL ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc", " SUB_AMOUNT_OUT = '0' ", " SUB_AMOUNT_OUT IS NULL ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc", " COST_OUT = '0' ", " COST_OUT IS NULL ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_in_acc", " AMOUNT_OUT = '0' ", " AMOUNT_OUT IS NULL ")
        End If
    End Sub
    ''' <summary>
    ''' Queries r_drug_in_acc joined to l_drugprice with the chosen category filter, then either
    ''' shows the rows or clears the list.
    ''' </summary>
    Private Sub showdata()
        Dim ds As DataSet
        Dim chargeitem As String = ""

        ' The first branch covers the union of the charge items in the next two branches; the last
        ' three select by DIDSTD prefix instead.
        If RadioButton1.Checked = True Then
            chargeitem = "  WHERE A.CHARGEITEM IN('04','03','17','02','05','10')"
        ElseIf RadioButton2.Checked = True Then  '04,03,17
            chargeitem = "  WHERE A.CHARGEITEM IN('04','03','17')"
        ElseIf RadioButton3.Checked = True Then ' 02,05,10
            chargeitem = "  WHERE A.CHARGEITEM IN('02','05','10')"
        ElseIf RadioButton4.Checked = True Then ' หมวดสมุนไพร
            chargeitem = "  WHERE A.DIDSTD LIKE '4%' "
        ElseIf RadioButton5.Checked = True Then ' หมวดเวชภัณฑ์ทันตกรรม
            chargeitem = "  WHERE A.DIDSTD LIKE '0504%' "
        ElseIf RadioButton6.Checked = True Then ' หมวดวัคซีน
            chargeitem = "  WHERE A.DIDSTD LIKE '0502%' "
        End If


        Dim storetype As String = ""
        ' The store condition starts with AND, so it relies on a radio button being checked so
        ' that the clause already begins with WHERE.
        If CheckBox1.Checked = True Then
            storetype = " AND A.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            storetype = ""
        End If


        ' Adding +0 forces the stored text values to numbers. AMOUNT_AF is carried-forward
        ' receipts minus carried-forward withdrawals, and AMOUNT_ALL is AMOUNT_AF plus received
        ' minus withdrawn. For example, BF 100, BF_OUT 40, IN 50 and OUT 30 give AF 60 and ALL 80;
        ' the cost columns follow the same pattern.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,((AMOUNT_BF+0) - (AMOUNT_BF_OUT+0)) AS AMOUNT_AF," &
                                                        "((COST_BF+0) - (COST_BF_OUT+0)) AS COST_AF," &
                                                        "AMOUNT_IN,COST_IN,AMOUNT_OUT,COST_OUT," &
                                                        "(((AMOUNT_BF+0) - (AMOUNT_BF_OUT+0)) + (AMOUNT_IN+0)) - (AMOUNT_OUT+0) AS AMOUNT_ALL," &
                                                        "(((COST_BF+0) - (COST_BF_OUT+0))+(COST_IN+0)) - (COST_OUT+0) AS COST_ALL,A.UNIT,SUB_AMOUNT_OUT,AMOUNT_BF",
                                                   "r_drug_in_acc A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)",
                                                   "" & chargeitem & "" & storetype & "")
        ' Only radio buttons 1 to 4 are toggled here. After an empty result they are disabled, so
        ' the list can be filtered again only by another process run.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
            RadioButton4.Enabled = True
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False

            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 row by row and builds a parallel 13-column string table for the report, then
    ''' totals the value columns. FIELD1 and FIELD2 hold the same store and header text on every
    ''' row, FIELD3 to FIELD12 copy the displayed cell strings, and FIELD13 holds the unit name.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim num As String = ""
        Dim dtTable As New DataTable
        Dim dtColumn1, dtColumn2, dtColumn3, dtColumn4, dtColumn5, dtColumn6, dtColumn7, dtColumn8, dtColumn9, dtColumn10, dtColumn11, dtColumn12, dtColumn13 As DataColumn
        Dim dtRow As DataRow
        Dim rptRow As DataRow

        Dim cf2 As Double
        Dim amount1 As String
        Dim cost1 As String
        Dim amount2, wamount_out As String
        Dim cost2, wcost_out As String
        Dim wcamount As String
        Dim wccost As String
        Dim j As Integer
        Dim Sum1, Sum2, Sum3 As Double

        dtTable.Clear()
        dtColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dtColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtTable.Columns.Add(dtColumn1)
        dtTable.Columns.Add(dtColumn2)
        dtTable.Columns.Add(dtColumn3)
        dtTable.Columns.Add(dtColumn4)
        dtTable.Columns.Add(dtColumn5)
        dtTable.Columns.Add(dtColumn6)
        dtTable.Columns.Add(dtColumn7)
        dtTable.Columns.Add(dtColumn8)
        dtTable.Columns.Add(dtColumn9)
        dtTable.Columns.Add(dtColumn10)
        dtTable.Columns.Add(dtColumn11)
        dtTable.Columns.Add(dtColumn12)
        dtTable.Columns.Add(dtColumn13)

        amount1 = ""
        cost1 = ""

        amount2 = ""
        cost2 = ""

        wamount_out = ""
        wcost_out = ""

        wcamount = ""
        wccost = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dtRow = ds.Tables(0).Rows(i)
                num = (i + 1).ToString
                ' Subitems are added in the same order as the columns created in the Load handler,
                ' and the value totals at the end depend on that order.
                With ListView1.Items.Add(num)

                    If Not IsDBNull(dtRow.Item("DNAME")) Then
                        .SubItems.Add(dtRow.Item("DNAME"))
                    Else
                        .SubItems.Add("")
                    End If

                    If Not IsDBNull(dtRow.Item("AMOUNT_AF")) Then
                        'ยอดยกมา
                        amount1 = CInt(dtRow.Item("AMOUNT_AF")).ToString("#,##0")
                        .SubItems.Add(amount1)
                    Else
                        amount1 = "0"
                        .SubItems.Add(amount1)
                    End If

                    If Not IsDBNull(dtRow.Item("COST_AF")) Then
                        cf2 = dtRow.Item("COST_AF")
                        cost1 = cf2.ToString("#,##0.00")

                        .SubItems.Add(cost1)
                    Else
                        cost1 = "0.00"
                        .SubItems.Add(cost1)
                    End If

                    'รับ 
                    If Not IsDBNull(dtRow.Item("AMOUNT_IN")) Then
                        amount2 = CInt(dtRow.Item("AMOUNT_IN")).ToString("#,##0")
                        .SubItems.Add(amount2)
                    Else
                        amount2 = "0"
                        .SubItems.Add(amount2)
                    End If

                    If Not IsDBNull(dtRow.Item("COST_IN")) Then
                        cf2 = dtRow.Item("COST_IN")
                        cost2 = cf2.ToString("#,##0.00")
                        .SubItems.Add(cost2)
                    Else
                        cost2 = "0.00"
                        .SubItems.Add(cost2)
                    End If

                    'จ่าย
                    If Not IsDBNull(dtRow.Item("AMOUNT_OUT")) Then
                        ' Shows the withdrawn quantity with the summed AMOUNT_UNIT in brackets,
                        ' e.g. 12 and 3 give "12 (3)"; the report receives the same string.
                        wamount_out = CInt(dtRow.Item("AMOUNT_OUT")).ToString("#,##0") & " (" & CInt(dtRow.Item("SUB_AMOUNT_OUT")).ToString("#,##0") & ")"
                        .SubItems.Add(wamount_out)
                    Else
                        wamount_out = "0"
                        .SubItems.Add(wamount_out)
                    End If

                    If Not IsDBNull(dtRow.Item("COST_OUT")) Then
                        cf2 = dtRow.Item("COST_OUT")
                        wcost_out = cf2.ToString("#,##0.00")
                        .SubItems.Add(wcost_out)
                    Else
                        wcost_out = "0.00"
                        .SubItems.Add(wcost_out)
                    End If

                    'คงเหลือ
                    If Not IsDBNull(dtRow.Item("AMOUNT_ALL")) Then
                        wcamount = CInt(dtRow.Item("AMOUNT_ALL")).ToString("#,##0")
                        .SubItems.Add(wcamount)
                    Else
                        wcamount = "0"
                        .SubItems.Add(wcamount)
                    End If

                    If Not IsDBNull(dtRow.Item("COST_ALL")) Then
                        cf2 = dtRow.Item("COST_ALL")
                        wccost = cf2.ToString("#,##0.00")
                        .SubItems.Add(wccost)
                    Else
                        wccost = "0.00"
                        .SubItems.Add(wccost)
                    End If

                    If Not IsDBNull(dtRow.Item("UNIT")) Then
                        ' Looks up the unit name once per row for the list, and again for FIELD13
                        ' of the report row.
                        .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dtRow.Item("UNIT")))
                    Else
                        .SubItems.Add("")
                    End If
                    ' Rows with an even index, i.e. the first, third and so on, get a tinted
                    ' background.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    ' Clearing on every pass leaves dsRpt empty until dtTable is added once after
                    ' the loop, so dsRpt ends up holding only this run's table.
                    dsRpt.Tables.Clear()
                    rptRow = dtTable.NewRow
                    If CheckBox1.Checked = True Then
                        rptRow.Item("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                    Else
                        rptRow.Item("FIELD1") = ""
                    End If
                    ' The abbreviation in the unit name is replaced by its full form for the
                    ' report header, and the dates are formatted with full month names in the
                    ' current culture.
                    rptRow.Item("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                        "ตัดยอดระหว่างวันที่ : " & DateTimePicker1.Value.ToString("d MMMM yyyy") _
                        & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                    rptRow.Item("FIELD3") = num
                    rptRow.Item("FIELD4") = dtRow.Item("DNAME")
                    rptRow.Item("FIELD5") = amount1
                    rptRow.Item("FIELD6") = cost1
                    rptRow.Item("FIELD7") = amount2
                    rptRow.Item("FIELD8") = cost2
                    rptRow.Item("FIELD9") = wamount_out
                    rptRow.Item("FIELD10") = wcost_out

                    rptRow.Item("FIELD11") = wcamount
                    rptRow.Item("FIELD12") = wccost
                    rptRow.Item("FIELD13") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dtRow.Item("UNIT"))

                    dtTable.Rows.Add(rptRow)
                End With
            Next
            dsRpt.Tables.Add(dtTable)

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The totals are parsed back from the formatted cell text, e.g. "1,234.50" becomes 1234.5
        ' through implicit conversion in the current culture. Subitems 5, 7 and 9 are the
        ' received, withdrawn and remaining value columns.
        lblSum1.Text = "0.00"
        lblSum3.Text = "0.00"
        For j = 0 To ListView1.Items.Count - 1
            'รวมมูลค่ารับ
            Sum1 = Sum1 + ListView1.Items(j).SubItems(5).Text
            'รวมมูลค่าจ่าย
            Sum2 = Sum2 + ListView1.Items(j).SubItems(7).Text
            'รวมมูลค่าคงเหลือ
            Sum3 = Sum3 + ListView1.Items(j).SubItems(9).Text
        Next
        lblSum1.Text = Sum1.ToString("#,##0.00")
        lblSum2.Text = Sum2.ToString("#,##0.00")
        lblSum3.Text = Sum3.ToString("#,##0.00")
    End Sub
    ''' <summary>
    ''' Filters the already built r_drug_in_acc again without reprocessing, so the date range stays
    ''' that of the last process run.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        showdata()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        showdata()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        showdata()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        showdata()
    End Sub

    ''' <summary>
    ''' Loads the rdlc from the Reports folder next to the executable and binds the first dsRpt
    ''' table to it.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim RateParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugInAcc.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name defined inside rpDrugInAcc.rdlc, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' The viewer is shown only when strForTest is not "1"; otherwise nothing is displayed.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
