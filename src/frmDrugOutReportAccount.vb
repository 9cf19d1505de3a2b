' Builds a per-drug stock-accounting report for a chosen date range, showing carried-forward,
' received, dispensed and remaining quantities and values. Pressing process first copies unit and
' cost data from d_drug_in onto matching withdrawal lots. insert1 then refills the work table
' r_drug_out_acc with withdrawal totals, and updateWITHDRAW adds dispensing totals to the same
' rows, keyed by DIDSTD. showdata reads the table back with balances computed in SQL, and
' DisplayData2 fills both the ListView and the dsRpt table that the print button hands to the
' report viewer. The radio-button filters only re-read r_drug_out_acc; double-clicking a row
' passes its drug and the date range through ModVariable to a detail form.
Imports Microsoft.Reporting.WinForms
Imports System.Data
Imports System.Data.SqlClient

Public Class frmDrugOutReportAccount
    ''' <summary>
    ''' Holds the single table DisplayData2 builds for printing; cmdPrint reads Tables(0), so it
    ''' only has data after a display run has filled it.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' One report data source is kept for the form's life and gets renamed and rebound on each
    ''' print.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Columns are added in the same order DisplayData2 adds sub-items. The totals loop and the
    ''' double-click handler read sub-items by position (1, 5, 7, 9 and 11), so inserting or
    ''' reordering a column shifts those indexes.
    ''' </summary>
    Private Sub frmDrugOutReportAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
            ' The zero-width column keeps each row's drug code out of sight; ListView1_DoubleClick
            ' reads it back as sub-item 11.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Only stores with STATUS_AF = '1' are offered, ordered by ROWID. When there are none, the
        ' store filter is disabled, so showdata does not build a store condition.
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If dsx.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dsx.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The order matters: withdrawal lots must carry receipt costs before insert1 sums them, and
    ''' updateWITHDRAW can only update rows that insert1 has just written.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        'UPDATE WITHDRAW
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(" d_drug_withdraw A JOIN d_drug_in B ON(A.LOT_NO = B.LOT_NO AND A.DRUG_ID = B.DRUG_ID) ", " A.UNIT = B.UNIT,A.COST = B.COST,A.UNIT_COST = B.UNIT_COST,A.UNIT_PRICE = B.UNIT_PRICE ")
        insert1()
        updateWITHDRAW()
        showdata()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes one row per drug code from withdrawals with TYPE_OUT = '1' and an active price entry.
    ''' Quantity is AMOUNT_ALL minus EXPIRED_AMOUNT. Withdrawals dated before the start date go to
    ''' AMOUNT_BF/COST_BF, those from start to end date inclusive go to AMOUNT_IN/COST_IN, and later
    ''' ones count nowhere. Cost is quantity times UNIT_COST, rounded to two places after summing.
    ''' </summary>
    Private Sub insert1()
        ' Each date bound takes the picker's yyyyMMdd text, subtracts 543 from its first four
        ' characters through implicit string-to-number conversion, and appends month and day. For
        ' example, year text 2567 with 15 March becomes 2024 then 0315, giving 20240315, which is
        ' placed unquoted in the SQL and compared with DATE_OUT.
        Dim dss As New DataSet
        ' Truncating first means every process run rebuilds the table from scratch; without it,
        ' repeated runs would add a second row for each drug.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_drug_out_acc") 'เคลียร์ข้อมูลเก่าออกก่อน
        '############# BF
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,DIDSTD,SUB_UNIT," & _
                                       "SUM(CASE WHEN DATE_OUT < " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN (A.AMOUNT_ALL - EXPIRED_AMOUNT) ELSE 0 END) AS AMOUNT_BF," & _
                                       "ROUND(SUM(CASE WHEN DATE_OUT < " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN (A.AMOUNT_ALL - EXPIRED_AMOUNT) * A.UNIT_COST ELSE 0 END),2) AS COST_BF," & _
                                       "SUM(CASE WHEN DATE_OUT >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_OUT <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN (A.AMOUNT_ALL - EXPIRED_AMOUNT) ELSE 0 END) AS AMOUNT_IN," & _
                                       "ROUND(SUM(CASE WHEN DATE_OUT >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_OUT <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN (A.AMOUNT_ALL - EXPIRED_AMOUNT) * A.UNIT_COST ELSE 0 END),2) AS COST_IN", _
                                       "l_drugprice C JOIN d_drug_withdraw A ON(A.DRUG_ID = C.DIDSTD) LEFT JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)   ", _
                                       " WHERE C.STATUS = '1' AND TYPE_OUT = '1' GROUP BY DIDSTD ORDER BY DNAME ")

        ' Values are written as quoted text. SUB_UNIT is stored in the UNIT column, which showdata
        ' later reads back.
        If dss.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dss.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" r_drug_out_acc (CHARGEITEM,DIDSTD,AMOUNT_BF,COST_BF,AMOUNT_IN,COST_IN,UNIT)  ", _
                                              "'" & dss.Tables(0).Rows(i)("CHARGEITEM") & "','" & dss.Tables(0).Rows(i)("DIDSTD") & "','" & dss.Tables(0).Rows(i)("AMOUNT_BF") & "','" & dss.Tables(0).Rows(i)("COST_BF") & "','" & dss.Tables(0).Rows(i)("AMOUNT_IN") & "','" & dss.Tables(0).Rows(i)("COST_IN") & "','" & dss.Tables(0).Rows(i)("SUB_UNIT") & "' ")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds dispensing figures to the rows insert1 created. Rows in m_drug_opd are matched to
    ''' withdrawals by drug, lot and withdrawal number, so only stock from TYPE_OUT = '1'
    ''' withdrawals counts. Service dates before the start fill the *_BF_OUT columns, and dates
    ''' within the range fill AMOUNT_OUT/COST_OUT, with cost as AMOUNT times DRUGCOST. The date
    ''' bounds are built the same way as in insert1.
    ''' </summary>
    Private Sub updateWITHDRAW()
        Dim dss As New DataSet
        dss = ClsBusiness.Lc_Business.SELECT_TABLE(" DIDSTD,SUM(CASE WHEN DATE_SERV < " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN A.AMOUNT ELSE 0 END) AS AMOUNT_BF," & _
                                       "ROUND(SUM(CASE WHEN DATE_SERV < " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN A.AMOUNT * A.DRUGCOST ELSE 0 END),2) AS COST_BF," & _
                                       "SUM(CASE WHEN DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN A.AMOUNT ELSE 0 END) AS AMOUNT_IN," & _
                                       "ROUND(SUM(CASE WHEN DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " THEN A.AMOUNT * A.DRUGCOST ELSE 0 END),2) AS COST_IN", _
                                       " m_drug_opd A JOIN d_drug_withdraw B ON( A.DIDSTD = B.DRUG_ID AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) LEFT JOIN d_withdraw_no C ON(B.WITHDRAW_NO = C.WITHDRAW_NO)  ", _
                                       " WHERE A.STATUS_AF = '1' AND TYPE_OUT = '1' GROUP BY DIDSTD ")

        If dss.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dss.Tables(0).Rows.Count - 1
                ' Each update finds its work-table row by DIDSTD, so a drug dispensed here that
                ' insert1 did not write matches no row and is left out of the report.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_out_acc ", " AMOUNT_BF_OUT = '" & dss.Tables(0).Rows(i)("AMOUNT_BF") & "',COST_BF_OUT = '" & dss.Tables(0).Rows(i)("COST_BF") & "',AMOUNT_OUT = '" & dss.Tables(0).Rows(i)("AMOUNT_IN") & "',COST_OUT = '" & dss.Tables(0).Rows(i)("COST_IN") & "' ", _
                                                "  DIDSTD = '" & dss.Tables(0).Rows(i)("DIDSTD") & "'")
            Next
        End If
        ' Drugs with no dispensing keep NULL in the four out columns; setting them to '0' stops
        ' the subtractions in showdata from turning the whole balance into NULL.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_out_acc", " AMOUNT_BF_OUT = '0' ", " AMOUNT_BF_OUT IS NULL ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_out_acc", " COST_BF_OUT = '0' ", " COST_BF_OUT IS NULL ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_out_acc", " COST_OUT = '0' ", " COST_OUT IS NULL ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_drug_out_acc", " AMOUNT_OUT = '0' ", " AMOUNT_OUT IS NULL ")
    End Sub
    ''' <summary>
    ''' Reads the work table back, joined to l_drugprice for the drug name, with all balances
    ''' computed in the query and only the optional filters added here.
    ''' </summary>
    Private Sub showdata()
        Dim dss As DataSet
        Dim sWhere As String = ""
        ' RadioButton1 means no filter. The others select by lists of CHARGEITEM codes or by a
        ' DIDSTD prefix, compared as text.
        If RadioButton1.Checked = True Then
            sWhere = ""
        ElseIf RadioButton2.Checked Then
            sWhere = "  WHERE A.CHARGEITEM IN('04','03','17')"
        ElseIf RadioButton3.Checked Then
            sWhere = "  WHERE A.CHARGEITEM IN('02','05')"
        ElseIf RadioButton4.Checked Then
            sWhere = "  WHERE A.DIDSTD LIKE '4%' "
        ElseIf RadioButton5.Checked Then
            sWhere = "  WHERE A.DIDSTD LIKE '0504%' "
        ElseIf RadioButton6.Checked Then
            sWhere = "  WHERE A.DIDSTD LIKE '0502%' "
        ElseIf RadioButton7.Checked Then
            sWhere = "  WHERE A.CHARGEITEM = '10' "
        End If

        Dim Stype As String = ""
        ' The store condition is added after the radio-button condition only when CheckBox1 is
        ' ticked, and it uses the ROWID value of the chosen store.
        If CheckBox1.Checked Then
            Stype = " AND A.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            Stype = ""
        End If

        ' Carried-forward equals BF minus BF_OUT, and remaining equals carried-forward plus IN
        ' minus OUT, for both quantity and cost. For example, 100 withdrawn and 30 dispensed
        ' before the start give AMOUNT_AF 70; adding 50 withdrawn and 40 dispensed in range gives
        ' AMOUNT_ALL 80.
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,((AMOUNT_BF+0) - (AMOUNT_BF_OUT+0)) AS AMOUNT_AF,((COST_BF+0) - (COST_BF_OUT+0)) AS COST_AF,AMOUNT_IN,COST_IN,AMOUNT_OUT,COST_OUT,(((AMOUNT_BF+0) - (AMOUNT_BF_OUT+0)) + (AMOUNT_IN+0)) - (AMOUNT_OUT+0) AS AMOUNT_ALL,(((COST_BF+0) - (COST_BF_OUT+0))+(COST_IN+0)) - COST_OUT AS COST_ALL,A.UNIT,A.DIDSTD", _
                                       "r_drug_out_acc A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", _
                                       sWhere & Stype & "")
        ' Print is enabled only when rows came back, so it is offered only after DisplayData2 has
        ' been given data.
        If dss.Tables(0).Rows.Count > 0 Then
            DisplayData2(dss)
            Label14.Text = "จำนวน " & dss.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True

        Else
            ' With no rows, the list, count and print button are reset, but dsRpt and the total
            ' labels keep their earlier contents.
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 from the query result and builds dtDev, a 13-column all-text table with one
    ''' row per list item. FIELD1 and FIELD2 carry the same header text on every row, and FIELD3 to
    ''' FIELD13 repeat the formatted list values, so the printed report shows the same numbers as
    ''' the screen.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strCount As String = ""
        Dim dtDev As New DataTable
        Dim dRow2 As DataRow
        dtDev.Clear()
        Dim column1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))

        Dim column3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))

        Dim column10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim column11 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim column12 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim column13 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))

        dtDev.Columns.Add(column1)
        dtDev.Columns.Add(column2)

        dtDev.Columns.Add(column3)
        dtDev.Columns.Add(column4)
        dtDev.Columns.Add(column5)
        dtDev.Columns.Add(column6)
        dtDev.Columns.Add(column7)
        dtDev.Columns.Add(column8)
        dtDev.Columns.Add(column9)

        dtDev.Columns.Add(column10)
        dtDev.Columns.Add(column11)
        dtDev.Columns.Add(column12)
        dtDev.Columns.Add(column13)

        Dim num11 As String = ""
        Dim num12 As String = ""
        Dim num13 As String = ""
        Dim num14 As String = ""
        Dim num15 As String = ""

        Dim num16 As String = ""
        Dim num17 As String = ""
        Dim num18 As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim dRow As DataRow
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                strCount = CStr(i + 1)
                Dim li As ListViewItem = ListView1.Items.Add(strCount)
                If IsDBNull(dRow("DNAME")) = False Then
                    li.SubItems.Add(dRow("DNAME"))
                Else
                    li.SubItems.Add("")
                End If

                If IsDBNull(dRow("AMOUNT_AF")) = False Then
                    ' Quantities go through CInt, so fractional amounts become whole numbers (VB
                    ' rounds halves to even) both on screen and in print; NULL shows as 0. Costs
                    ' keep two decimals through CDbl.
                    num11 = CInt(dRow("AMOUNT_AF")).ToString("#,##0")
                    li.SubItems.Add(num11)
                Else
                    num11 = "0"
                    li.SubItems.Add(num11)
                End If

                If IsDBNull(dRow("COST_AF")) = False Then
                    num12 = CDbl(dRow("COST_AF")).ToString("#,##0.00")
                    li.SubItems.Add(num12)
                Else
                    num12 = "0.00"
                    li.SubItems.Add(num12)
                End If

                If IsDBNull(dRow("AMOUNT_IN")) = False Then
                    num13 = CInt(dRow("AMOUNT_IN")).ToString("#,##0")
                    li.SubItems.Add(num13)
                Else
                    num13 = "0"
                    li.SubItems.Add(num13)
                End If

                If IsDBNull(dRow("COST_IN")) = False Then
                    num14 = CDbl(dRow("COST_IN")).ToString("#,##0.00")
                    li.SubItems.Add(num14)
                Else
                    num14 = "0.00"
                    li.SubItems.Add(num14)
                End If

                If IsDBNull(dRow("AMOUNT_OUT")) = False Then
                    num15 = CInt(dRow("AMOUNT_OUT")).ToString("#,##0")
                    li.SubItems.Add(num15)
                Else
                    num15 = "0"
                    li.SubItems.Add(num15)
                End If

                If IsDBNull(dRow("COST_OUT")) = False Then
                    num16 = CDbl(dRow("COST_OUT")).ToString("#,##0.00")
                    li.SubItems.Add(num16)
                Else
                    num16 = "0.00"
                    li.SubItems.Add(num16)
                End If

                If IsDBNull(dRow("AMOUNT_ALL")) = False Then
                    num17 = CInt(dRow("AMOUNT_ALL")).ToString("#,##0")
                    li.SubItems.Add(num17)
                Else
                    num17 = "0"
                    li.SubItems.Add(num17)
                End If

                If IsDBNull(dRow("COST_ALL")) = False Then
                    num18 = CDbl(dRow("COST_ALL")).ToString("#,##0.00")
                    li.SubItems.Add(num18)
                Else
                    num18 = "0.00"
                    li.SubItems.Add(num18)
                End If

                If IsDBNull(dRow("UNIT")) = False Then
                    ' The stored unit value is shown through SELECT_NAME_UNIT; FIELD13 in the
                    ' report row repeats the same lookup.
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRow("UNIT")))
                Else
                    li.SubItems.Add("")
                End If
                li.SubItems.Add(dRow("DIDSTD"))
                ' Even indexes, meaning the first, third, fifth rows and so on, get the tint.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
                ' Clearing here drops the previous display's table, so once the loop ends and
                ' dtDev is added, Tables(0) is this run's table.
                dsRpt.Tables.Clear()
                dRow2 = dtDev.NewRow()
                If CheckBox1.Checked Then
                    ' The selected store's ROWID is turned into a name and wrapped in parentheses
                    ' for the report header.
                    dRow2("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                Else
                    dRow2("FIELD1") = ""
                End If
                ' Header text is the unit name for ModVariable.vHcode with the short form "รพ.สต."
                ' replaced by the longer wording, followed by a new line and the date range in the
                ' pickers' d MMMM yyyy format.
                dRow2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ตัดยอดระหว่างวันที่ : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                dRow2("FIELD3") = strCount
                dRow2("FIELD4") = dRow("DNAME")
                dRow2("FIELD5") = num11
                dRow2("FIELD6") = num12
                dRow2("FIELD7") = num13
                dRow2("FIELD8") = num14
                dRow2("FIELD9") = num15

                dRow2("FIELD10") = num16
                dRow2("FIELD11") = num17
                dRow2("FIELD12") = num18
                dRow2("FIELD13") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRow("UNIT"))

                dtDev.Rows.Add(dRow2)
            Next
            dsRpt.Tables.Add(dtDev)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' After an error, the message is shown and the method returns before the totals are
            ' recalculated.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        lblSum1.Text = "0.00"
        lblSum3.Text = "0.00"
        Dim num1 As Double
        Dim num2 As Double
        Dim num3 As Double
        ' Adds up the formatted text of sub-items 5, 7 and 9 (received value, dispensed value and
        ' remaining value) into lblSum1, lblSum2 and lblSum3, converting each string implicitly
        ' back to Double.
        For i As Integer = 0 To ListView1.Items.Count - 1
            num1 = num1 + ListView1.Items(i).SubItems(5).Text
            num2 = num2 + ListView1.Items(i).SubItems(7).Text
            num3 = num3 + ListView1.Items(i).SubItems(9).Text
        Next
        lblSum1.Text = num1.ToString("#,##0.00")
        lblSum2.Text = num2.ToString("#,##0.00")
        lblSum3.Text = num3.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' The radio buttons only re-run showdata on the current work table; the date range takes
    ''' effect only when cmdProcess runs again.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        showdata()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        showdata()
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        showdata()
    End Sub

    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        showdata()
    End Sub
    ''' <summary>
    ''' Binds dsRpt.Tables(0) to rpDrugOutAcc.rdlc under the name DataSet20F, which is the name the
    ''' report definition's dataset is looked up by.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim RPVM As New frmReportView
        Dim RateId As New ReportParameter("RateId")
        RPVM.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugOutAcc.rdlc"
        RPVM.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        RPVM.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        RPVM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the selected row's drug code (hidden sub-item 11) and name into ModVariable; with
    ''' several rows selected, the last one wins.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim lst As ListViewItem = Me.ListView1.SelectedItems(i)
            ModVariable.dD_ID = lst.SubItems(11).Text
            ModVariable.dDNAME = lst.SubItems(1).Text
        Next

        ' The date bounds are converted the same way as in insert1 and stay in ModVariable after
        ' the detail form closes.
        ModVariable.dDate1 = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        ModVariable.dDate2 = (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim RPVM As New frmDrugUsedDetail
        RPVM.ShowDialog()
        ' Only the drug fields are cleared once the modal dialog returns, so a later open starts
        ' without a leftover drug selection.
        ModVariable.dD_ID = ""
        ModVariable.dDNAME = ""
    End Sub


End Class
