' Lists drug lots whose expiry falls between two picked dates, taken either from received stock
' (d_drug_in) or from withdrawn stock (d_drug_withdraw). It colours each lot by how close it is to
' expiry, totals its cost and price, prints it through a local report, and writes off a chosen
' lot. Control runs from a mode radio button, which rebuilds the list columns, to
' cmdProcess_Click, then ShowData, then DisplayData or DisplayData2. Those two fill ListView1 and
' the report table in dsRpt. ListView1_Click copies a row into the tmp fields and enables cmdSave,
' so cmdSave_Click always acts on the last clicked row and then requeries through ShowData.
Imports Microsoft.Reporting.WinForms

Public Class frmDrugExpired
    ''' <summary>
    ''' These string fields hold the row last picked in ListView1_Click. cmdSave_Click builds its
    ''' insert and updates from them, so they only mean something while cmdSave is enabled.
    ''' </summary>
    Dim tmpDrugID As String = ""
    Dim tmpROWID As String = ""
    Dim tmpAmount As String = ""
    Dim tmpUnit As String = ""
    Dim tmpCost As String = ""
    Dim tmpDateExpire As String = ""
    Dim tmpWITHDRAW_NO As String = ""
    Dim tmpPrice As String = ""
    ''' <summary>
    ''' DisplayData or DisplayData2 fills this with a single table of report rows, and
    ''' cmdPrint_Click hands Tables(0) to the report. That is why printing stays disabled until a
    ''' query returns rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in cmdPrint_Click are resolved at run
    ''' time. The same instance is reused on every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    Private Sub frmDrugExpired_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing waits for a query that has results, and GroupBox1 only becomes usable once the
        ' withdraw mode is picked.
        cmdPrint.Enabled = False
        GroupBox1.Enabled = False
        With ListView1
            ' Visible columns come first. The zero-width columns at the end keep raw values that
            ' ListView1_Click reads back by sub-item index, so their order must match what
            ' DisplayData adds.
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("จำนวนบรรจุ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยย่อย", 120, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 150, HorizontalAlignment.Right)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
            .Columns.Add("DEXPIRED", 0, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Right)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Only stores with STATUS_AF '1' are offered. The combo's value is the store ROWID, which
        ' ShowData compares with STORE_TYPE and cmdSave_Click writes into the record.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no stores the store filter can't be switched on, so the mode 1 query runs over
            ' every store.
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click

        ' ShowData leaves ds unset unless one of the two modes is chosen, so this guard has to run
        ' before it.
        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
            MessageBox.Show("กรุณาเลือกคลังยาก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Totals are reset before the query, so they read 0.00 if DisplayData stops early on an
        ' error.
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Call ShowData()

    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet

        Dim tmpFilter As String = ""
        ' opt1 adds no condition, while opt2 and opt3 limit lots to the listed CHARGEITEM codes.
        ' With none of them checked, the filter stays empty.
        If opt1.Checked = True Then
            tmpFilter = " "
        ElseIf opt2.Checked = True Then
            tmpFilter = " AND CHARGEITEM IN('04','03','17')"
        ElseIf opt3.Checked = True Then
            tmpFilter = " AND CHARGEITEM IN('02','05','10')"
        End If

        Dim sCup As String = ""
        ' The store condition is built here, but only the mode 1 query below appends it.
        If CheckBox1.Checked = True Then
            sCup = " AND A.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            sCup = ""
        End If

        ' Mode 1 sums received stock per lot and drug. AMOUNT is packages still on hand,
        ' AMOUNT_ALL is that amount in sub-units, and COST and PRICE value those sub-units.
        ' Example: AMOUNT 10, WITHDRAWAL 4, AMOUNT_UNIT 100 and UNIT_COST 0.5 give AMOUNT 6,
        ' AMOUNT_ALL 600 and COST 300. Each picker's yyyyMMdd text has 543 taken from its year and
        ' is compared as a number, with both ends inclusive: 25670315 becomes 20240315.
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,DRUG_ID,DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE (A.AMOUNT - A.WITHDRAWAL) > 0 AND (DATE_EXPIRED >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_EXPIRED <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpFilter & sCup & " GROUP BY LOT_NO,DRUG_ID ORDER BY DATE_EXPIRED")
        ElseIf RadioButton2.Checked = True Then
            ' Mode 2 reads withdrawn rows with STATUS_AF '2'. The remainder AMOUNT_ALL minus USED
            ' is already in sub-units, so COST and PRICE multiply it directly, and rows are also
            ' split by WITHDRAW_NO. A row drops out once USED reaches AMOUNT_ALL, which is how
            ' cmdSave_Click removes it from the list.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,DRUG_ID,DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,WITHDRAW_NO ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE (A.AMOUNT_ALL - A.USED) > 0 AND STATUS_AF = '2'  AND (DATE_EXPIRED >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_EXPIRED <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpFilter & " GROUP BY LOT_NO,WITHDRAW_NO,DRUG_ID ORDER BY DATE_EXPIRED")
        End If

        ' The count label and print button follow the result. On an empty result the old list is
        ' cleared, so no stale row can be clicked.
        If ds.Tables(0).Rows.Count > 0 Then
            If RadioButton1.Checked = True Then
                Call DisplayData(ds)
            Else
                Call DisplayData2(ds)
            End If
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 in the mode 1 layout and builds the report table for dsRpt in the same pass,
    ''' then totals cost and price from the list text. The sub-item positions set here are the ones
    ''' ListView1_Click and the totals loop read by index.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpNo As String = ""
        Dim tmpCost As Double
        Dim tmpPrice As Double
        Dim tmpBackGroup As Color

        '1.สร้างตาราง
        Dim tmpTable As New DataTable
        ' The report table has string columns FIELD1 to FIELD13, so numbers placed in them are
        ' kept as text when handed to the report.
        tmpTable.Clear()

        '2.สร้างรายละเอียดของคอลัมน์ในตาราง
        Dim column As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim column13 As New DataColumn("FIELD13", Type.GetType("System.String"))

        '3.นำรายละเอียดของคอลัมน์ใส่ในตาราง
        tmpTable.Columns.Add(column)
        tmpTable.Columns.Add(column2)
        tmpTable.Columns.Add(column3)
        tmpTable.Columns.Add(column4)
        tmpTable.Columns.Add(column5)
        tmpTable.Columns.Add(column6)
        tmpTable.Columns.Add(column7)
        tmpTable.Columns.Add(column8)
        tmpTable.Columns.Add(column9)
        tmpTable.Columns.Add(column10)
        tmpTable.Columns.Add(column11)
        tmpTable.Columns.Add(column12)
        tmpTable.Columns.Add(column13)

        Try

            ' BeginUpdate suspends repainting while rows are added, and the matching EndUpdate
            ' follows the loop.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ab As DataRow = ds.Tables(0).Rows(i)
                ' The row number serves both as the first list cell and as the report's FIELD3.
                tmpNo = (i + 1).ToString
                Dim lvw As ListViewItem = ListView1.Items.Add(tmpNo)
                If Not IsDBNull(ab("DNAME")) Then
                    lvw.SubItems.Add(ab("DNAME"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("LOT_NO")) Then
                    lvw.SubItems.Add(ab("LOT_NO"))
                Else
                    lvw.SubItems.Add("-")
                End If
                ' DATE_EXPIRED holds yyyyMMdd with a year 543 below the one the pickers show, so
                ' 543 is added back before ParseExact reads it in the current culture. For
                ' example, 20240315 becomes the text 25670315, which is then shown as day, short
                ' month and year.
                If ab("DATE_EXPIRED") <> "" Then
                    lvw.SubItems.Add(Date.ParseExact(CDbl(ab("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & ab("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("AMOUNT")) Then
                    ' CInt rounds the summed amount to a whole number before it is formatted with
                    ' thousands separators.
                    lvw.SubItems.Add(CInt(ab("AMOUNT")).ToString("#,##0"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("UNIT")) Then
                    ' Unit codes are shown as names through SELECT_NAME_UNIT, while the raw code
                    ' is also kept in a hidden column further on.
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("AMOUNT_ALL")) Then
                    lvw.SubItems.Add(CInt(ab("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("SUB_UNIT")) Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("COST")) Then
                    ' Cost and price get two decimals and thousands separators. A null sum shows
                    ' as 0.00, so the totals loop can still parse it.
                    tmpCost = ab("COST")
                    lvw.SubItems.Add(tmpCost.ToString("#,##0.00"))
                Else
                    lvw.SubItems.Add("0.00")
                End If
                If Not IsDBNull(ab("PRICE")) Then
                    tmpPrice = ab("PRICE")
                    lvw.SubItems.Add(tmpPrice.ToString("#,##0.00"))
                Else
                    lvw.SubItems.Add("0.00")
                End If
                ' From here the sub-items go into the zero-width columns: drug id at 10, raw
                ' expiry at 11, raw sub-unit at 12 and row id at 13.
                If Not IsDBNull(ab("DRUG_ID")) Then
                    lvw.SubItems.Add(ab("DRUG_ID"))
                Else
                    lvw.SubItems.Add("")
                End If

                If Not IsDBNull(ab("DATE_EXPIRED")) Then
                    lvw.SubItems.Add(ab("DATE_EXPIRED"))
                Else
                    lvw.SubItems.Add("")
                End If

                If Not IsDBNull(ab("SUB_UNIT")) Then
                    lvw.SubItems.Add(ab("SUB_UNIT"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("ROWID")) Then
                    lvw.SubItems.Add(ab("ROWID"))
                Else
                    lvw.SubItems.Add("")
                End If

                ' Even rows get the stripe colour first, and the expiry checks below then replace
                ' it, so the urgency colour wins over striping.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If

                ' Today is shifted back 543 years to match the stored numbers and compared as an
                ' integer. If today reads 20240315, a lot expiring on or before it turns pink, up
                ' to 20240615 orange and up to 20240915 yellow; later lots keep the stripe or
                ' default colour.
                If CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.LightPink
                ElseIf CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.Orange
                ElseIf CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.Yellow
                End If

                ' This runs on every pass, so dsRpt holds no table until the loop ends and
                ' tmpTable is added once.
                dsRpt.Tables.Clear()

                '4.นำข้อมูลใส่ในตาราง
                Dim myrow As DataRow
                myrow = tmpTable.NewRow

                If CheckBox1.Checked = True Then
                    ' FIELD1 names the selected store only when the store filter is on. FIELD2
                    ' carries the unit name looked up for vHcode, with its abbreviated prefix
                    ' replaced by the longer wording, plus the date range as the pickers show it.
                    myrow("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                Else
                    myrow("FIELD1") = ""
                End If
                myrow("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "หมดอายุในช่วง : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                myrow("FIELD3") = tmpNo
                myrow("FIELD4") = ab("DNAME")
                ' In this layout FIELD5 to FIELD10 carry amounts, unit names and values, and
                ' FIELD11 and FIELD12 carry the lot and the formatted expiry.
                myrow("FIELD5") = ab("AMOUNT")
                myrow("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("UNIT"))
                myrow("FIELD7") = CInt(ab("AMOUNT_ALL"))
                myrow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("SUB_UNIT"))
                myrow("FIELD9") = CDbl(ab("COST"))
                myrow("FIELD10") = CDbl(ab("PRICE"))
                myrow("FIELD11") = ab("LOT_NO")
                myrow("FIELD12") = Date.ParseExact(CDbl(ab("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & ab("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                tmpTable.Rows.Add(myrow) 'ใส่ข้อมูลในบรรทัดสุดท้าย    
            Next

            dsRpt.Tables.Add(tmpTable)

            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any conversion or lookup failure ends the method here with a message, so the totals
            ' below are not recomputed.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Dim tmpPriceAll As Double
        Dim tmpPayAll As Double
        ' Totals come from the list text at sub-items 8 and 9. The implicit conversion parses the
        ' formatted text, so "1,250.00" adds 1250. lblSumPriceAll ends up holding the cost total
        ' and lblSumPayAll the price total.
        For i As Integer = 0 To ListView1.Items.Count - 1 Step 1
            tmpPriceAll += ListView1.Items.Item(i).SubItems(8).Text
            tmpPayAll += ListView1.Items.Item(i).SubItems(9).Text
        Next

        lblSumPriceAll.Text = tmpPriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = tmpPayAll.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Works in the same pass as DisplayData but for the withdraw mode, with a shorter layout.
    ''' There is no package amount or unit name, cost and price sit at sub-items 6 and 7, and
    ''' WITHDRAW_NO is the last hidden column.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpNo As String = ""
        Dim tmpCost As Double
        Dim tmpPrice As Double
        Dim tmpBackGroup As Color

        '1.สร้างตาราง
        Dim tmpTable As New DataTable
        tmpTable.Clear()

        '2.สร้างรายละเอียดของคอลัมน์ในตาราง
        Dim column As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim column13 As New DataColumn("FIELD13", Type.GetType("System.String"))

        '3.นำรายละเอียดของคอลัมน์ใส่ในตาราง
        tmpTable.Columns.Add(column)
        tmpTable.Columns.Add(column2)
        tmpTable.Columns.Add(column3)
        tmpTable.Columns.Add(column4)
        tmpTable.Columns.Add(column5)
        tmpTable.Columns.Add(column6)
        tmpTable.Columns.Add(column7)
        tmpTable.Columns.Add(column8)
        tmpTable.Columns.Add(column9)
        tmpTable.Columns.Add(column10)
        tmpTable.Columns.Add(column11)
        tmpTable.Columns.Add(column12)
        tmpTable.Columns.Add(column13)

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ab As DataRow = ds.Tables(0).Rows(i)
                tmpNo = (i + 1).ToString
                Dim lvw As ListViewItem = ListView1.Items.Add(tmpNo)
                If Not IsDBNull(ab("DNAME")) Then
                    lvw.SubItems.Add(ab("DNAME"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("LOT_NO")) Then
                    lvw.SubItems.Add(ab("LOT_NO"))
                Else
                    lvw.SubItems.Add("-")
                End If
                If ab("DATE_EXPIRED") <> "" Then
                    lvw.SubItems.Add(Date.ParseExact(CDbl(ab("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & ab("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvw.SubItems.Add("")
                End If
                ' AMOUNT_ALL fills the on-hand column here, so in this mode ListView1_Click reads
                ' sub-item 4 as sub-units.
                If Not IsDBNull(ab("AMOUNT_ALL")) Then
                    lvw.SubItems.Add(CInt(ab("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("SUB_UNIT")) Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("COST")) Then
                    tmpCost = ab("COST")
                    lvw.SubItems.Add(tmpCost.ToString("#,##0.00"))
                Else
                    lvw.SubItems.Add("0.00")
                End If
                If Not IsDBNull(ab("PRICE")) Then
                    tmpPrice = ab("PRICE")
                    lvw.SubItems.Add(tmpPrice.ToString("#,##0.00"))
                Else
                    lvw.SubItems.Add("0.00")
                End If
                ' The hidden sub-items for this mode are drug id at 8, raw expiry at 9, raw
                ' sub-unit at 10, row id at 11 and withdraw number at 12.
                If Not IsDBNull(ab("DRUG_ID")) Then
                    lvw.SubItems.Add(ab("DRUG_ID"))
                Else
                    lvw.SubItems.Add("")
                End If

                If Not IsDBNull(ab("DATE_EXPIRED")) Then
                    lvw.SubItems.Add(ab("DATE_EXPIRED"))
                Else
                    lvw.SubItems.Add("")
                End If

                If Not IsDBNull(ab("SUB_UNIT")) Then
                    lvw.SubItems.Add(ab("SUB_UNIT"))
                Else
                    lvw.SubItems.Add("")
                End If

                If Not IsDBNull(ab("ROWID")) Then
                    lvw.SubItems.Add(ab("ROWID"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(ab("WITHDRAW_NO")) Then
                    lvw.SubItems.Add(ab("WITHDRAW_NO"))
                Else
                    lvw.SubItems.Add("")
                End If

                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If

                ' Same thresholds as in DisplayData: expired is pink, within three months orange
                ' and within six months yellow.
                If CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.LightPink
                ElseIf CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.Orange
                ElseIf CInt(ab("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd"))) Then
                    lvw.BackColor = Color.Yellow
                End If

                dsRpt.Tables.Clear()

                '4.นำข้อมูลใส่ในตาราง
                Dim myrow As DataRow
                myrow = tmpTable.NewRow

                If CheckBox1.Checked = True Then
                    myrow("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                Else
                    myrow("FIELD1") = ""
                End If
                myrow("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "หมดอายุในช่วง : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                myrow("FIELD3") = tmpNo
                myrow("FIELD4") = ab("DNAME")
                ' In this report table FIELD5 and FIELD6 hold the lot and the formatted expiry,
                ' unlike the mode 1 table. It must match the report cmdPrint_Click picks for mode
                ' 2.
                myrow("FIELD5") = ab("LOT_NO")
                myrow("FIELD6") = Date.ParseExact(CDbl(ab("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & ab("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                myrow("FIELD7") = CInt(ab("AMOUNT_ALL"))
                myrow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ab("SUB_UNIT"))
                myrow("FIELD9") = CDbl(ab("COST"))
                myrow("FIELD10") = CDbl(ab("PRICE"))

                tmpTable.Rows.Add(myrow) 'ใส่ข้อมูลในบรรทัดสุดท้าย    
            Next
            dsRpt.Tables.Add(tmpTable)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Dim tmpPriceAll As Double
        Dim tmpPayAll As Double
        ' Cost and price sit at sub-items 6 and 7 in this layout, so the totals read those instead
        ' of 8 and 9.
        For i As Integer = 0 To ListView1.Items.Count - 1 Step 1
            tmpPriceAll += ListView1.Items.Item(i).SubItems(6).Text
            tmpPayAll += ListView1.Items.Item(i).SubItems(7).Text
        Next

        lblSumPriceAll.Text = tmpPriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = tmpPayAll.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Rebuilds the columns for the mode 1 layout, which must line up with the sub-items
    ''' DisplayData adds, and clears any selection so cmdSave becomes disabled.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("จำนวนบรรจุ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยย่อย", 120, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 150, HorizontalAlignment.Right)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
            .Columns.Add("DEXPIRED", 0, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        GroupBox1.Enabled = False
        Call ClearData()
    End Sub

    ''' <summary>
    ''' In the mode 2 layout the package and sub-unit columns of mode 1 are gone, so cost, price and
    ''' the hidden columns move two places left, matching DisplayData2.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("มูลค่าทุน", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 150, HorizontalAlignment.Right)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
            .Columns.Add("DEXPIRED", 0, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Right)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        GroupBox1.Enabled = True
        Call ClearData()
    End Sub

    ''' <summary>
    ''' Picks the received or withdrawn report file in the Reports folder under the startup path,
    ''' depending on the mode, and binds dsRpt's table. The button is enabled only after a query
    ''' with rows, so that table exists.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim rptParam As New ReportParameter("RateId")

        If RadioButton1.Checked = True Then
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugStoreInExpired.rdlc"
        Else
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugStoreOutExpired.rdlc"
        End If


        ' Clearing first leaves exactly one source on the viewer. The name DataSet20F has to match
        ' the dataset declared in the report file.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        'rpt ทั่วไป
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", everything is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked row into the text boxes and the tmp fields that cmdSave_Click writes,
    ''' then enables saving. With several rows selected, the last one wins.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        If RadioButton1.Checked = True Then
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1 Step 1
                With ListView1.SelectedItems.Item(i)

                    txtLOT_NO.Text = .SubItems(2).Text
                    txtDNAME.Text = .SubItems(1).Text
                    txtDateExpire.Text = .SubItems(3).Text

                    ' Mode 1 keeps cost and price as the lot totals, takes the unit from the
                    ' hidden sub-unit code at 12, and takes expiry and row id from hidden columns
                    ' 11 and 13.
                    tmpDrugID = .SubItems(8).Text
                    tmpAmount = CInt(.SubItems(4).Text).ToString
                    tmpUnit = .SubItems(12).Text
                    tmpCost = CDbl(.SubItems(8).Text).ToString("0.00")
                    tmpPrice = CDbl(.SubItems(9).Text).ToString("0.00")
                    tmpDateExpire = .SubItems(11).Text
                    tmpROWID = .SubItems(13).Text
                End With
            Next
        Else
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1 Step 1
                With ListView1.SelectedItems.Item(i)
                    txtLOT_NO.Text = .SubItems(2).Text
                    txtDNAME.Text = .SubItems(1).Text
                    txtDateExpire.Text = .SubItems(3).Text

                    ' Mode 2 divides the lot's cost and price by the on-hand count to store
                    ' per-unit values, so cost 1,250.00 over an amount of 50 gives 25.00. The
                    ' queries only return rows with a remainder above 0.
                    tmpDrugID = .SubItems(8).Text
                    tmpAmount = CInt(.SubItems(4).Text).ToString
                    tmpUnit = .SubItems(10).Text
                    tmpCost = (CDbl(.SubItems(6).Text) / CInt(tmpAmount)).ToString("0.00")
                    tmpPrice = (CDbl(.SubItems(7).Text) / CInt(tmpAmount)).ToString("0.00")
                    tmpDateExpire = .SubItems(9).Text
                    tmpROWID = .SubItems(11).Text
                    tmpWITHDRAW_NO = .SubItems(12).Text
                End With
            Next
        End If

        ' Saving is enabled only here and is disabled again by ClearData.
        Me.cmdSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Resets the on-screen selection and disables cmdSave. The other tmp fields keep their old
    ''' values, but they can't be saved until a new row is clicked.
    ''' </summary>
    Private Sub ClearData()
        txtLOT_NO.Text = ""
        txtDNAME.Text = ""
        txtDateExpire.Text = ""
        tmpDrugID = ""
        tmpAmount = ""
        Me.cmdSave.Enabled = False
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' On confirmation, writes one d_drug_expire record from the tmp fields. It then marks the
        ' withdraw row matching tmpROWID as fully used, moving the remainder into EXPIRED_AMOUNT,
        ' lowers the drug's total in d_drug_amount, and requeries.
        If MessageBox.Show("คุณต้องการจำหน่ายยาและเวชภัณฑ์ที่หมดอายุใช่หรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then

            ' The server time text is assumed to start with a four-digit year. 543 is taken from
            ' that year and the next ten characters are appended unchanged.
            Dim tmpDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(4, 10)
            Dim tmpCUP As String = ""
            tmpCUP = cboCUP.SelectedValue
            Dim tmpLotNo As String = SqlText(txtLOT_NO.Text)
            ' Text values go through SqlText because they are embedded in quoted SQL, and
            ' STATUS_AF is written as '1'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_expire (DRUG_ID,LOT_NO,DATE_EXPIRED,AMOUNT,UNIT,UNIT_COST,UNIT_PRICE,D_UPDATE,USER_REC,STATUS_AF,STORE_TYPE,WITHDRAW_NO)", "'" & SqlText(tmpDrugID) & "','" & tmpLotNo & "','" & SqlText(tmpDateExpire) & "','" & SqlText(tmpAmount) & "','" & SqlText(tmpUnit) & "','" & SqlText(tmpCost) & "','" & SqlText(tmpPrice) & "','" & SqlText(tmpDate) & "','" & SqlText(vUSERID) & "','1','" & SqlText(tmpCUP) & "','" & SqlText(tmpWITHDRAW_NO) & "'")
            ' EXPIRED_AMOUNT is assigned before USED, so under MySQL's left-to-right assignment it
            ' captures the remainder before USED = AMOUNT_ALL sets it to zero. A zero remainder
            ' keeps the row out of the mode 2 query.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " EXPIRED_AMOUNT = (AMOUNT_ALL - USED),USED = AMOUNT_ALL ", " ROWID = '" & SqlText(tmpROWID) & "'")
            ' tmpAmount came from CInt in ListView1_Click, so it is a plain integer string. The
            ' subtraction applies per drug, not per lot.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", " AMOUNT = AMOUNT - " & tmpAmount & " ", " DRUG_ID = '" & SqlText(tmpDrugID) & "'")

            ' Requerying refreshes the list, the totals and the report table after the change.
            Call ShowData()
        Else
            Call ClearData()
        End If
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value stays inside a quoted SQL literal, and
    ''' turns Nothing into an empty string. Example: a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
