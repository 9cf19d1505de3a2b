' Reports, for each charge item over a date range, how many visits used it, its total cost and
' service price, and the per-visit averages. The data goes to a list view, a chart of percentage
' shares and a local report. The Process button fills the insurance-type combo from services in
' the range, and the Show button then runs the grouped charge query. DisplayData must run before
' DisplayData2, because it builds the sum1–sum3 totals that DisplayData2 divides by. DisplayData2
' leaves the report table in dsRpt, which the print button binds to the rdlc.
Imports Microsoft.Reporting.WinForms

Public Class frmReportCostPrice
    ''' <summary>
    ''' Holds at most one table, the report rows built by DisplayData2; it is emptied in DisplayData
    ''' and refilled afterwards.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    Dim dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Typed as Object, so setting Name and Value at print time is late-bound.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' sum1 is the total visit count and sum2/sum3 are the total cost and price over all result
    ''' rows; they are reset by cmdShow2_Click and shared between both display methods.
    ''' </summary>
    Dim sum1 As Integer = 0
    Dim sum2 As Double = 0.0
    Dim sum3 As Double = 0.0
    Private Sub frmReportCostPrice_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The combo and the Show button stay disabled until SelectRight finds at least one
        ' insurance type in the chosen range.
        cboINSTYPE.Enabled = False
        cmdShow2.Enabled = False
        With ListView1
            Call .Columns.Add("หมวด", 60, HorizontalAlignment.Center)
            Call .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            Call .Columns.Add("จำนวนครั้ง", 100, HorizontalAlignment.Right)
            Call .Columns.Add("ต้นทุน", 100, HorizontalAlignment.Right)
            Call .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
            Call .Columns.Add("ต้นทุนต่อครั้ง", 120, HorizontalAlignment.Right)
            Call .Columns.Add("ค่าบริการต่อครั้ง", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        SelectRight()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists each insurance type that has services in the range with charges joined to them and a
    ''' status other than '8', then binds them to the combo with the first one selected.
    ''' </summary>
    Private Sub SelectRight()
        Dim ds As DataSet
        ' Each date bound takes the four-character year of the yyyyMMdd text, subtracts 543 and
        ' appends the MMdd part, so a picker text of 25670115 becomes 2024 & "0115" = 20240115.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.INSTYPE,B.INSTYPE_DESC", " m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_charge_opd C ON(A.SEQ = C.SEQ) ", " WHERE A.STATUS_AF <> '8' AND (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY A.INSTYPE ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE"
                .SelectedIndex = 0
            End With
            cmdShow2.Enabled = True
            cboINSTYPE.Enabled = True
        Else
            cmdShow2.Enabled = False
            cboINSTYPE.Enabled = False
        End If
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A type must be selected unless CheckBox1 asks for all types.
        If cboINSTYPE.SelectedValue = "" And CheckBox1.Checked = False Then
            MessageBox.Show("กรุณาเลือกสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The totals are reset before each run because DisplayData only adds to them.
        sum1 = 0
        sum2 = 0
        sum3 = 0
        Dim tt As String = ""
        Dim tt2 As String = ""
        Dim ds As DataSet
        ' CheckBox1 removes the insurance-type filter entirely.
        If CheckBox1.Checked = True Then
            tt = ""
        Else
            ' Single quotes are doubled and backslashes escaped so the selected value stays inside
            ' its SQL string literal.
            tt = " AND C.INSTYPE = '" & CStr(cboINSTYPE.SelectedValue & "").Replace("\", "\\").Replace("'", "''") & "'"
        End If


        If CheckBox2.Checked = False Then
            tt2 = ""
        Else
            ' CheckBox2 limits the visits to TYPEAREA values 1, 3 and 5.
            tt2 = " AND TYPEAREA IN('1','3','5')"
        End If
        ' The two queries differ only in that this branch adds the condition held in vICD10OP.
        ' Visits are counted with DISTINCT SEQ, so a visit with several lines of one item counts
        ' once; for example, a cost sum of 200 over 4 visits gives P_COST 50.
        If chkOP.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGEITEm_DESC,COUNT(DISTINCT(A.SEQ)) AS C_COUNT, SUM(A.COST) AS S_COST, SUM(A.PRICE) AS S_PRICE,SUM(A.COST)/COUNT(DISTINCT(A.SEQ)) AS P_COST,SUM(A.PRICE)/COUNT(DISTINCT(A.SEQ)) AS P_PRICE ", " m_charge_opd A JOIN m_person B ON(A.PID = B.PID) JOIN m_service C ON(A.SEQ = C.SEQ) JOIN l_chargeitem D ON(CHARGEITEM = CHARGEITEm_CODE)  ", " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF = '1') AND (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND " & vICD10OP & " " & tt & tt2 & "  GROUP BY CHARGEITEM,CHARGEITEm_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGEITEm_DESC,COUNT(DISTINCT(A.SEQ)) AS C_COUNT, SUM(A.COST) AS S_COST, SUM(A.PRICE) AS S_PRICE,SUM(A.COST)/COUNT(DISTINCT(A.SEQ)) AS P_COST,SUM(A.PRICE)/COUNT(DISTINCT(A.SEQ)) AS P_PRICE ", " m_charge_opd A JOIN m_person B ON(A.PID = B.PID) JOIN m_service C ON(A.SEQ = C.SEQ) JOIN l_chargeitem D ON(CHARGEITEM = CHARGEITEm_CODE)  ", " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF = '1') AND (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & tt & tt2 & "  GROUP BY CHARGEITEM,CHARGEITEm_DESC ")
        End If
        ' On an empty result, the list and chart are cleared and printing is disabled, but dsRpt
        ' keeps whatever table it already held.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Call DisplayData2(ds)
            cmdPrintReport2.Enabled = True
        Else
            Call ListView1.Items.Clear()
            cmdPrintReport2.Enabled = False
            Chart1.Series("COST").Points.Clear()
            Chart1.Series("PRICE").Points.Clear()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one list row per charge item, formatting nulls as zero, adds the result into the form
    ''' totals, and ends with a totals row.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim ra As String() = Nothing
        Dim dr As DataRow
        Dim i As Integer
        Dim itm As ListViewItem
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Runs on each row, but its effect is that dsRpt is empty before DisplayData2 adds
                ' the new table.
                dsRpt.Tables.Clear()
                If Not IsDBNull(dr.Item("CHARGEITEM")) Then
                    itm = ListView1.Items.Add(dr.Item("CHARGEITEM"))
                Else
                    itm = ListView1.Items.Add("")
                End If
                itm.SubItems.Add(dr.Item("CHARGEITEm_DESC"))
                If Not IsDBNull(dr.Item("C_COUNT")) Then
                    itm.SubItems.Add(CInt(dr.Item("C_COUNT")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(dr.Item("S_COST")) Then
                    itm.SubItems.Add(CDbl(dr.Item("S_COST")).ToString("#,##0.00"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("S_PRICE")) Then
                    itm.SubItems.Add(CDbl(dr.Item("S_PRICE")).ToString("#,##0.00"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("P_COST")) Then
                    itm.SubItems.Add(CDbl(dr.Item("P_COST")).ToString("#,##0.00"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("P_PRICE")) Then
                    itm.SubItems.Add(CDbl(dr.Item("P_PRICE")).ToString("#,##0.00"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                ' These running totals feed both the totals row below and the percentage shares in
                ' DisplayData2.
                sum1 = CInt(dr.Item("C_COUNT")) + sum1
                sum2 = CDbl(dr.Item("S_COST")) + sum2
                sum3 = CDbl(dr.Item("S_PRICE")) + sum3

            Next
            ListView1.EndUpdate()
            ' The totals row is added after EndUpdate and shows per-visit averages from the
            ' totals. For example, sum2 300 over sum1 6 gives 50.00. Because the division is on
            ' Doubles, a zero count yields non-numeric text rather than an exception.
            itm = ListView1.Items.Add("")
            itm.SubItems.Add("รวม")
            itm.SubItems.Add(sum1.ToString("#,##0"))
            itm.SubItems.Add(CDbl(sum2).ToString("#,##0.00"))
            itm.SubItems.Add(CDbl(sum3).ToString("#,##0.00"))
            itm.SubItems.Add(CDbl(sum2 / sum1).ToString("#,##0.00"))
            itm.SubItems.Add(CDbl(sum3 / sum1).ToString("#,##0.00"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the chart with each item's percentage share of total cost and price, and builds the
    ''' report table that the print button uses.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim ra As String() = Nothing
        Dim dr As DataRow
        Dim i As Integer
        Dim dt As New DataTable
        ' The variables c9 to c19 carry the names FIELD6 to FIELD16; all sixteen columns are
        ' strings, and only FIELD1 to FIELD9 are filled.
        Dim c1, c2, c3, c4, c5, c9, c10, c11, c12, c13, c14, c15, c16, c17, c18, c19 As DataColumn
        Dim drw As DataRow
        dt.Clear()

        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c16 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c17 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c18 = New DataColumn("FIELD15", Type.GetType("System.String"))
        c19 = New DataColumn("FIELD16", Type.GetType("System.String"))
        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)
        dt.Columns.Add(c19)
        Dim budget1 As String = ""
        Dim budget2 As String = ""
        Dim budget3 As String = ""
        Dim budget4 As String = ""
        Dim budget5 As String = ""
        Dim budget6 As String = ""
        Dim budget7 As String = ""
        Try
            Chart1.Series("COST").Points.Clear()
            Chart1.Series("PRICE").Points.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                drw = dt.NewRow
                dr = ds.Tables(0).Rows(i)
                ' The share is the item cost × 100 / sum2. For example, 75 out of a total of 300
                ' gives 25.00. It is passed to the chart as formatted text.
                Chart1.Series("COST").Points.AddXY(dr.Item("CHARGEITEm_DESC"), CDbl((dr.Item("S_COST") * 100) / sum2).ToString("0.00"))
                Chart1.Series("PRICE").Points.AddXY(dr.Item("CHARGEITEm_DESC"), CDbl((dr.Item("S_PRICE") * 100) / sum3).ToString("0.00"))
                ' The title, unit name and date range are repeated on every row, so the report can
                ' read them from any row; the unit name is looked up once per row.
                drw.Item("FIELD1") = "แสดงต้นทุนและค่าบริการจำแนกตามหมวดการให้บริการ"
                drw.Item("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                drw.Item("FIELD3") = dr.Item("CHARGEITEM")
                drw.Item("FIELD4") = dr.Item("CHARGEITEm_DESC")
                drw.Item("FIELD5") = dr.Item("C_COUNT")
                drw.Item("FIELD6") = dr.Item("S_COST")
                drw.Item("FIELD7") = dr.Item("S_PRICE")
                ' FIELD8 and FIELD9 repeat the chart percentages so the report shows the same
                ' shares.
                drw.Item("FIELD8") = CDbl((dr.Item("S_COST") * 100) / sum2).ToString("0.00")
                drw.Item("FIELD9") = CDbl((dr.Item("S_PRICE") * 100) / sum3).ToString("0.00")
                dt.Rows.Add(drw)
            Next
            ' The table is attached only if the whole loop succeeded; after an exception dsRpt
            ' stays empty and printing does nothing.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        ' Nothing is printed until a Show run has produced a report table.
        If dsRpt.Tables.Count = 0 Then
            Exit Sub
        End If
        Dim frm As New frmReportView

        ' The report definition is read from a Reports folder next to the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCostPrice.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name that the rdlc expects, or the report cannot find
        ' its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
