' Produces a per-lot stock summary and a per-patient dispensing list for the period set by
' DateTimePicker1 and DateTimePicker2. cmdProcess fills ListView1 with one row per drug and lot,
' giving the brought-forward, received, dispensed and remaining amounts. Clicking a row copies
' that row's key and totals into form fields, and DisplayData2 then lists the matching patient
' lines and adds a summary row. Each pass also builds a string-column DataTable in dsRpt or
' dsRpt2, which the print buttons pass to an RDLC local report. The first print button needs a
' Process run first, and the second needs a row click first.
Imports Microsoft.Reporting.WinForms

Public Class frmDrugAddic
    ''' <summary>
    ''' Selection state written by ListView1_Click from the clicked first-list row. DisplayData2
    ''' reads it for the source column, the report fields and the running balance. DisplayData
    ''' declares locals with the same names, so it never changes these fields.
    ''' </summary>
    Dim tmpDID As String = ""
    Dim tmpLOT As String = ""
    Dim tmpFROM As String = ""
    Dim tmpAmount_BF As Integer = 0
    Dim tmpAmount_IN As Integer = 0
    ''' <summary>
    ''' Set for each patient line in DisplayData2, so after the loop it holds the last line's unit
    ''' name, which the summary row and FIELD11 show.
    ''' </summary>
    Dim tmpUnit As String = ""
    ''' <summary>
    ''' Holds the single table that DisplayData rebuilds on each Process run. cmdPrint_Click reads
    ''' Tables(0), so printing depends on a completed run.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without an As clause, so it is typed Object and late-bound. Both print handlers
    ''' reuse this one instance, renaming it and pointing it at a new table each time.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Sets up the fixed column layouts and disables both print buttons until there is data to
    ''' print.
    ''' </summary>
    Private Sub frmDrugAddic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        cmdPrint2.Enabled = False
        With Me.ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อวัตถุออกฤทธิ์", 200, HorizontalAlignment.Left)
            .Columns.Add("เลขที่ผลิต", 100, HorizontalAlignment.Center)
            .Columns.Add("ได้มาจาก", 100, HorizontalAlignment.Center)
            .Columns.Add("ยอดยกมา", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนผู้รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนครั้ง", 100, HorizontalAlignment.Right)
            ' This zero-width column is hidden, but it is subitem index 11, which ListView1_Click
            ' reads to recover the drug key for the selected row.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With Me.ListView2
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อวัตถุออกฤทธิ์", 200, HorizontalAlignment.Left)
            .Columns.Add("เลขที่ผลิต", 100, HorizontalAlignment.Center)
            .Columns.Add("ได้มาจาก", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อผุ้รับ", 100, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 100, HorizontalAlignment.Left)
            .Columns.Add("ยกมา", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Call showdata()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The query groups by DIDSTD and lot, so each drug and lot appears once. The LEFT JOIN is
    ''' followed by IFNULL(C.USED,0) &gt; 0, which drops any lot that has no matching withdraw row
    ''' or only zero usage.
    ''' </summary>
    Private Sub showdata()
        Dim Rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,B.LOT_NO,RECEIVE_FROM,DIDSTD,A.UNIT", "l_drugprice A JOIN d_drug_in B ON(A.DIDSTD = B.DRUG_ID) JOIN d_input_no D  ON(B.REGIS_NO = D.REGIS_NO) LEFT JOIN d_drug_withdraw C ON(B.DRUG_ID = C.DRUG_ID AND B.LOT_NO = C.LOT_NO) ", " WHERE ANTIBIOTIC = '4' AND (IFNULL(C.USED,0)) > 0 GROUP BY DIDSTD,B.LOT_NO  ")
        ' The print button is enabled only when rows came back. An empty result clears the list
        ' instead, so an earlier table is not shown as current.
        If Rs.Tables(0).Rows.Count > 0 Then
            Call DisplayData(Rs)
            Label14.Text = "จำนวน " & Rs.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs six aggregate queries per drug and lot: three for the time before DateTimePicker1 and
    ''' three inside the picker range. It derives four balances from them and writes each value
    ''' twice, once formatted into ListView1 and once unformatted into a report row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArray As String() = Nothing
        Dim sNo As String = ""


        Dim DataColumn1, DataColumn2, DataColumn3, DataColumn4, DataColumn5, DataColumn6, DataColumn7, DataColumn8, DataColumn9, DataColumn10, DataColumn11, DataColumn12, DataColumn13 As DataColumn
        Dim DataRow, DataRow1 As DataRow

        Dim dt As DataTable
        dt = New DataTable
        dt.Clear()

        ' All thirteen report columns are String, so the Integer totals assigned later are stored
        ' as plain digit text. The list, by contrast, shows them with the "#,##0" grouping.
        DataColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        DataColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        DataColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        DataColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        DataColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        DataColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        DataColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        DataColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        DataColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        DataColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        DataColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        DataColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        DataColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dt.Columns.Add(DataColumn1)
        dt.Columns.Add(DataColumn2)
        dt.Columns.Add(DataColumn3)
        dt.Columns.Add(DataColumn4)
        dt.Columns.Add(DataColumn5)
        dt.Columns.Add(DataColumn6)
        dt.Columns.Add(DataColumn7)
        dt.Columns.Add(DataColumn8)
        dt.Columns.Add(DataColumn9)
        dt.Columns.Add(DataColumn10)
        dt.Columns.Add(DataColumn11)
        dt.Columns.Add(DataColumn12)
        dt.Columns.Add(DataColumn13)

        ' These locals shadow the form-level tmpDID and tmpLOT. The loop therefore leaves the
        ' selection state used by DisplayData2 untouched.
        Dim tmpDID As String = ""
        Dim tmpLOT As String = ""
        Dim tmp_Before As Integer = 0
        Dim tmp_Supdrug As Integer = 0
        Dim tmp_Withdrawal As Integer = 0
        Dim tmp_Imm_w As Integer = 0
        Dim tmp_Imm_s As Integer = 0
        Dim tmp_Amount As Integer = 0
        Dim tmp_Aout_The As Integer = 0
        Dim tmp_Aout_Day As Integer = 0
        Dim tmp_date_serv As Integer = 0
        Dim tmp_date_serv2 As Integer = 0
        Dim tmp_date_serv3 As String = ""
        Dim tmp_Unit As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DataRow = ds.Tables(0).Rows(i)
                sNo = (i + 1).ToString


                Dim m As ListViewItem = ListView1.Items.Add(sNo)
                tmpDID = DataRow.Item("DIDSTD")
                tmpLOT = DataRow.Item("LOT_NO")

                If Not IsDBNull(DataRow.Item("DNAME")) Then
                    m.SubItems.Add(DataRow.Item("DNAME"))
                Else
                    m.SubItems.Add("")
                End If

                If Not IsDBNull(DataRow.Item("LOT_NO")) Then
                    m.SubItems.Add(DataRow.Item("LOT_NO"))
                Else
                    m.SubItems.Add("")
                End If

                If Not IsDBNull(DataRow.Item("RECEIVE_FROM")) Then
                    m.SubItems.Add(DataRow.Item("RECEIVE_FROM"))
                Else
                    m.SubItems.Add("")
                End If

                ' Builds the cutoff number from the picker's yyyyMMdd text. The first four
                ' characters minus 543 become the year, and the month-day part is appended. For
                ' example, 25670115 gives 2567 - 543 = 2024, then "0115", so the condition is
                ' DATE_IN < 20240115.
                Dim RsBF As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("((SUM(A.AMOUNT) - SUM(A.WITHDRAWAL)) * SUM(A.AMOUNT_UNIT)) AS AMOUNT1", " d_drug_in A JOIN d_input_no D  ON(A.REGIS_NO = D.REGIS_NO) ", " WHERE DRUG_ID = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND DATE_IN < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "  GROUP BY DRUG_ID,LOT_NO  ")
                If RsBF.Tables(0).Rows.Count > 0 Then
                    ' AMOUNT1 is (total AMOUNT - total WITHDRAWAL) multiplied by total AMOUNT_UNIT
                    ' across all earlier receipts of this lot. For example, amounts 10+5,
                    ' withdrawals 3 and unit total 10 give (15-3)*10 = 120. No earlier receipt
                    ' gives 0.
                    tmp_Before = RsBF.Tables(0).Rows(0).Item("AMOUNT1")
                Else
                    tmp_Before = 0
                End If

                ' Sums AMOUNT_ALL of withdraw records dated before the start date. This is added
                ' to the opening figure.
                Dim RsBF2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS AMOUNT_ALL", " d_drug_withdraw A JOIN d_withdraw_no D  ON(A.WITHDRAW_NO = D.WITHDRAW_NO)  ", " WHERE DRUG_ID = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND DATE_OUT < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " GROUP BY DRUG_ID,LOT_NO  ")
                If RsBF2.Tables(0).Rows.Count > 0 Then
                    tmp_Withdrawal = RsBF2.Tables(0).Rows(0).Item("AMOUNT_ALL")
                Else
                    tmp_Withdrawal = 0
                End If

                ' Dispensing before the start date is subtracted from the opening figure. Rows
                ' whose STATUS_AF is '8' are excluded here and in every other m_drug_opd query in
                ' this form.
                Dim RsBF3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS AMOUNT", " m_drug_opd  ", " WHERE DIDSTD = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND DATE_SERV < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO  ")
                If RsBF3.Tables(0).Rows.Count > 0 Then
                    tmp_Aout_The = RsBF3.Tables(0).Rows(0).Item("AMOUNT")
                Else
                    tmp_Aout_The = 0
                End If
                ' Brought forward = earlier receipts + earlier withdrawals - earlier dispensing.
                ' For example, 120 + 20 - 30 gives 110.
                m.SubItems.Add((tmp_Before + tmp_Withdrawal - tmp_Aout_The).ToString("#,##0"))

                ' Same receipt formula as RsBF, but both ends of the range are inclusive. This way
                ' a receipt dated on the start date counts as received in the period rather than
                ' brought forward.
                Dim RsIn As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("((SUM(A.AMOUNT) - SUM(A.WITHDRAWAL)) * SUM(A.AMOUNT_UNIT)) AS AMOUNT1", " d_drug_in A JOIN d_input_no D  ON(A.REGIS_NO = D.REGIS_NO) ", " WHERE DRUG_ID = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND (DATE_IN >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_IN <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) GROUP BY DRUG_ID,LOT_NO  ")
                If RsIn.Tables(0).Rows.Count > 0 Then
                    tmp_Amount = RsIn.Tables(0).Rows(0).Item("AMOUNT1")
                Else
                    tmp_Amount = 0
                End If

                Dim RsIn2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS AMOUNT_ALL", " d_drug_withdraw A JOIN d_withdraw_no D  ON(A.WITHDRAW_NO = D.WITHDRAW_NO)  ", " WHERE DRUG_ID = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND (DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND  DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY DRUG_ID,LOT_NO  ")
                If RsIn2.Tables(0).Rows.Count > 0 Then
                    tmp_Imm_s = RsIn2.Tables(0).Rows(0).Item("AMOUNT_ALL")
                Else
                    tmp_Imm_s = 0
                End If
                ' Received in period = in-range receipts + in-range withdrawals. For example, 50 +
                ' 10 shows 60.
                m.SubItems.Add((tmp_Amount + tmp_Imm_s).ToString("#,##0"))

                ' One query returns the dispensed total, the number of dispensing rows and the
                ' number of distinct patients (PID). Those fill the dispensed, times and
                ' recipients columns.
                Dim RsOut As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS AMOUNT,COUNT(*) AS m_COUNT,COUNT(DISTINCT(PID)) AS P_COUNT", " m_drug_opd  ", " WHERE DIDSTD = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND  DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO  ")
                If RsOut.Tables(0).Rows.Count > 0 Then
                    tmp_Aout_Day = RsOut.Tables(0).Rows(0).Item("AMOUNT")
                    tmp_date_serv = RsOut.Tables(0).Rows(0).Item("P_COUNT")
                    ' The alias is m_COUNT but the lookup uses M_COUNT. DataRow column lookup
                    ' falls back to a case-insensitive match, so it still finds the column.
                    tmp_date_serv2 = RsOut.Tables(0).Rows(0).Item("M_COUNT")
                Else
                    tmp_Aout_Day = 0
                    tmp_date_serv = 0
                    tmp_date_serv2 = 0
                End If
                m.SubItems.Add((tmp_Aout_Day).ToString("#,##0"))
                ' Remaining = brought forward + received - dispensed in period. Continuing the
                ' example, 110 + 60 - 25 gives 125.
                m.SubItems.Add((tmp_Before + tmp_Withdrawal - tmp_Aout_The + (tmp_Amount + tmp_Imm_s) - tmp_Aout_Day).ToString("#,##0"))
                m.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DataRow.Item("UNIT")))
                m.SubItems.Add((tmp_date_serv).ToString("#,##0"))
                m.SubItems.Add((tmp_date_serv2).ToString("#,##0"))
                m.SubItems.Add(DataRow.Item("DIDSTD"))

                ' Shades every even-indexed row, starting with the first, to give alternating row
                ' colours.
                If (m.Index Mod 2 = 0) Then
                    m.BackColor = Color.MintCream
                End If

                'SET REPORT
                dsRpt.Tables.Clear()
                ' Each list row gets a matching report row. The title (FIELD1) and the facility
                ' name (FIELD2) are repeated on every row, so the report can take its header from
                ' any row.
                DataRow1 = dt.NewRow
                ' The "gg" specifier inserts the era name of the current culture's calendar, next
                ' to the month name and year.
                DataRow1("FIELD1") = "รายงานสรุปบัญชี-จ่ายวัตถุออกฤทธิ์ที่มีไว้ในครอบครอง รับประจำเดือน   " & DateTimePicker1.Value.ToString("MMMM gg yyyy") & vbCrLf & "วันที่ตัดยอดรายงาน : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                DataRow1("FIELD2") = "สถานบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                DataRow1("FIELD3") = sNo
                DataRow1("FIELD4") = DataRow.Item("DNAME")
                DataRow1("FIELD5") = DataRow.Item("LOT_NO")
                DataRow1("FIELD6") = DataRow.Item("RECEIVE_FROM")
                DataRow1("FIELD7") = (tmp_Before + tmp_Withdrawal - tmp_Aout_The)
                DataRow1("FIELD8") = (tmp_Amount + tmp_Imm_s)
                DataRow1("FIELD9") = (tmp_Aout_Day)
                DataRow1("FIELD10") = (tmp_Before + tmp_Withdrawal - tmp_Aout_The + (tmp_Amount + tmp_Imm_s) - tmp_Aout_Day)
                DataRow1("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DataRow.Item("UNIT"))
                DataRow1("FIELD12") = (tmp_date_serv)
                DataRow1("FIELD13") = (tmp_date_serv2)
                dt.Rows.Add(DataRow1)

            Next
            ' The table is attached once, after the loop. The Tables.Clear inside the loop always
            ' runs first, so dsRpt ends up with exactly one table at index 0.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads cells by position: 11 is the hidden key, 2 the lot, 3 the source, 4 the
    ''' brought-forward and 5 the received amount. If several rows are selected, the last one wins.
    ''' With no selection, the fields keep their previous values.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvitem As ListViewItem = ListView1.SelectedItems(i)
            tmpDID = lvitem.SubItems(11).Text
            tmpLOT = lvitem.SubItems(2).Text
            tmpFROM = lvitem.SubItems(3).Text
            ' These cells hold "#,##0"-formatted text, which is converted implicitly into the
            ' Integer fields used for the running balance.
            tmpAmount_BF = lvitem.SubItems(4).Text
            tmpAmount_IN = lvitem.SubItems(5).Text
        Next i

        ' Fetches the individual dispensing lines for the selected key and lot, joined to the
        ' person record. It uses the same date range and status filter as RsOut, ordered by
        ' service date, so the sum of these amounts matches that row's dispensed column.
        Dim Rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PRENAME,NAME,LNAME,A.PID,DNAME,A.AMOUNT,DATE_SERV,LOT_NO,BIRTH,UNIT", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE DIDSTD = '" & tmpDID.Replace("'", "''") & "' AND LOT_NO = '" & tmpLOT.Replace("'", "''") & "' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND  DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND A.STATUS_AF <> '8' ORDER BY DATE_SERV ")
        If Rs.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(Rs)
            Label5.Text = "จำนวน " & Rs.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label5.Text = "จำนวน 0 รายการ"
            cmdPrint2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Lists one line per dispensing record, then appends a summary row. A running total of
    ''' dispensed amounts (tmp_add) is subtracted from the brought-forward and received figures
    ''' captured by ListView1_Click, which gives a balance after each line.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim strArray As String() = Nothing
        Dim sNo As String = ""

        Dim DataColumn1, DataColumn2, DataColumn3, DataColumn4, DataColumn5, DataColumn6, DataColumn7, DataColumn8, DataColumn9, DataColumn10, DataColumn11, DataColumn12, DataColumn13, DataColumn14, DataColumn15 As DataColumn
        Dim DataRow, DataRow1 As DataRow
        Dim m As ListViewItem

        Dim dt As DataTable
        dt = New DataTable
        dt.Clear()

        DataColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        DataColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        DataColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        DataColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        DataColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        DataColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        DataColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        DataColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        DataColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        DataColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        DataColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        DataColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        DataColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        DataColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        DataColumn15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(DataColumn1)
        dt.Columns.Add(DataColumn2)
        dt.Columns.Add(DataColumn3)
        dt.Columns.Add(DataColumn4)
        dt.Columns.Add(DataColumn5)
        dt.Columns.Add(DataColumn6)
        dt.Columns.Add(DataColumn7)
        dt.Columns.Add(DataColumn8)
        dt.Columns.Add(DataColumn9)
        dt.Columns.Add(DataColumn10)
        dt.Columns.Add(DataColumn11)
        dt.Columns.Add(DataColumn12)
        dt.Columns.Add(DataColumn13)
        dt.Columns.Add(DataColumn14)
        dt.Columns.Add(DataColumn15)

        Dim tmpDID As String = ""
        Dim tmpLOT As String = ""
        Dim tmp_Before As Integer = 0
        Dim tmp_Supdrug As Integer = 0
        Dim tmp_Withdrawal As Integer = 0
        Dim tmp_Imm_w As Integer = 0
        Dim tmp_Imm_s As Integer = 0
        Dim tmp_Amount As Integer = 0
        Dim tmp_Aout_The As Integer = 0
        Dim tmp_Aout_Day As Integer = 0
        Dim tmp_date_serv3 As String = ""

        Dim tmpPname As String = ""
        Dim tmpPerson As String = ""
        Dim tmp_Unit As String = ""
        Dim tmp_add As Integer = 0
        Dim tmp_Age As String = Nothing

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DataRow = ds.Tables(0).Rows(i)
                sNo = (i + 1).ToString

                ' m is declared outside the loop so the same variable can receive the summary row
                ' after the loop ends.
                m = ListView2.Items.Add(sNo)

                If Not IsDBNull(DataRow.Item("DATE_SERV")) Then
                    ' Reverses the year shift used in the queries. For example, stored 20240115
                    ' gives "2024" + 543 = 2567 with "0115", so "25670115" is parsed with the
                    ' current culture and shown as "d MMM yyyy". The same text is saved in
                    ' tmp_date_serv3 for FIELD3.
                    m.SubItems.Add(DateTime.ParseExact(((DataRow.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & DataRow.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmp_date_serv3 = DateTime.ParseExact(((DataRow.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & DataRow.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    m.SubItems.Add("")
                End If

                If Not IsDBNull(DataRow.Item("DNAME")) Then
                    m.SubItems.Add(DataRow.Item("DNAME"))
                Else
                    m.SubItems.Add("")
                End If

                If Not IsDBNull(DataRow.Item("LOT_NO")) Then
                    m.SubItems.Add(DataRow.Item("LOT_NO"))
                Else
                    m.SubItems.Add("")
                End If

                ' The source comes from the clicked first-list row, not from the query, so every
                ' line shows the same value.
                m.SubItems.Add(tmpFROM)
                If Not IsDBNull(DataRow.Item("PRENAME")) Then
                    tmpPname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DataRow.Item("PRENAME"))
                End If
                ' If decoding the name fails, the cell shows a fixed error text and the report
                ' name is left blank, and the loop carries on with the next line.
                Try
                    m.SubItems.Add(tmpPname & ModEnCrypt.Decode(DataRow.Item("NAME")) & " " & ModEnCrypt.Decode(DataRow.Item("LNAME")))
                    tmpPerson = tmpPname & ModEnCrypt.Decode(DataRow.Item("NAME")) & " " & ModEnCrypt.Decode(DataRow.Item("LNAME"))
                Catch ex As Exception
                    m.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPerson = ""
                End Try

                If IsDBNull(DataRow.Item("BIRTH")) Then
                    m.SubItems.Add("")
                Else
                    ' Applies the same +543 year shift to BIRTH as to DATE_SERV. The age is only
                    ' computed when CheckDate accepts the resulting date.
                    Dim tmpDate As String = (DataRow.Item("BIRTH").ToString.Substring(0, 4)) + 543 & DataRow.Item("BIRTH").ToString.Substring(4, 4)
                    Dim convdate = DateTime.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(convdate.ToString("dd/MM/yyyy")) = True Then
                        Dim d As Date = DateTime.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tmp_year As Integer = 0
                        Dim tmp_mo As Integer = 0
                        Dim tmp_day As Integer = 0

                        If d < DateTime.Now Then
                            Dim diff = DateTime.Now - d

                            ' Turns the elapsed span into a DateTime counted from year 1, so
                            ' Year-1 and Month-1 give whole years and months. For example, a span
                            ' of about 24 years 3 months shows "24 ปี 3 เดือน". Because month
                            ' lengths vary, the result is approximate.
                            Dim dTime = New DateTime(diff.Ticks)
                            tmp_year = dTime.Year - 1
                            tmp_mo = dTime.Month - 1
                            tmp_day = dTime.Day - 1

                            tmp_Age = tmp_year.ToString & " ปี " & tmp_mo.ToString & " เดือน "

                        Else
                            tmp_Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        m.SubItems.Add(tmp_Age)
                    Else
                        m.SubItems.Add("")
                    End If
                End If

                ' The address is looked up by PID here and looked up again for FIELD9.
                m.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DataRow.Item("PID")))
                ' The balance columns stay blank on detail lines. Only the dispensed column (index
                ' 10) gets a value, which the summary row totals.
                m.SubItems.Add("")
                m.SubItems.Add("")
                m.SubItems.Add(CInt(DataRow.Item("AMOUNT")).ToString("#,##0"))
                m.SubItems.Add("")
                m.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DataRow.Item("UNIT")))
                ' Running total of dispensed amounts so far. It is used for the per-line report
                ' balance and for the summary row.
                tmp_add = tmp_add + CInt(DataRow.Item("AMOUNT"))
                tmpUnit = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DataRow.Item("UNIT"))

                If (m.Index Mod 2 = 0) Then
                    m.BackColor = Color.MintCream
                End If

                'SET REPORT
                dsRpt2.Tables.Clear()
                DataRow1 = dt.NewRow
                DataRow1("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ตัดยอดระหว่างวันที่ : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                DataRow1("FIELD3") = tmp_date_serv3
                DataRow1("FIELD4") = DataRow.Item("DNAME")
                DataRow1("FIELD5") = DataRow.Item("LOT_NO")
                DataRow1("FIELD6") = tmpFROM
                DataRow1("FIELD7") = tmpPerson
                DataRow1("FIELD8") = tmp_Age
                DataRow1("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DataRow.Item("PID"))
                DataRow1("FIELD10") = CInt(DataRow.Item("AMOUNT"))
                DataRow1("FIELD11") = tmpUnit
                DataRow1("FIELD12") = tmpAmount_BF
                DataRow1("FIELD13") = tmpAmount_IN
                DataRow1("FIELD14") = "จำนวนทั้งหมด " & ds.Tables(0).Rows.Count & " รายการ"
                ' Balance after this line. For example, brought forward 110 and received 60, with
                ' lines of 10 and 5, give 160 and then 155.
                DataRow1("FIELD15") = (tmpAmount_BF + tmpAmount_IN - tmp_add)

                dt.Rows.Add(DataRow1)
            Next

            ' Summary row: six blank cells put the label at index 7 (the address column). Then
            ' come brought forward, received, the total dispensed (tmp_add), the remaining balance
            ' and the last unit, at indexes 8 through 12.
            m = ListView2.Items.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("")
            m.SubItems.Add("สรุป")
            m.SubItems.Add(tmpAmount_BF.ToString("#,##0"))
            m.SubItems.Add(tmpAmount_IN.ToString("#,##0"))
            m.SubItems.Add(tmp_add.ToString("#,##0"))
            m.SubItems.Add((tmpAmount_BF + tmpAmount_IN - tmp_add).ToString("#,##0"))
            m.SubItems.Add(tmpUnit)

            ' The Tables.Clear inside the loop runs before this Add, so dsRpt2 holds one table at
            ' index 0 for cmdPrint2_Click.
            dsRpt2.Tables.Add(dt)

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The RDLC file is loaded from a Reports folder under the startup path. The data source name
    ''' must match the dataset name defined in that report. dsRpt.Tables(0) exists only after a
    ''' Process run that returned rows.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim f As New frmReportView
        Dim rp_pram As New ReportParameter("RateId")
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAddic1k.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cmdPrint_Click, but for the patient-line report. It reuses the shared data
    ''' source object and points it at dsRpt2.Tables(0).
    ''' </summary>
    Private Sub cmdPrint2_Click(sender As Object, e As EventArgs) Handles cmdPrint2.Click
        Dim f As New frmReportView
        Dim rp_pram As New ReportParameter("RateId")
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAddic2.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            f.ShowDialog()
        End If
    End Sub
End Class
