' Lists drugs dispensed within a chosen date range whose records carry no lot number, in two
' forms: one row per service date and drug, and one total per drug. Pressing Process runs both
' queries, fills the two ListViews, and builds the report tables kept in dsRpt and dsRpt2. Each
' print button is enabled only after its query returns rows. It then hands that stored table to a
' report viewer under the data source name shared through CurrentReportDataSource.
Imports Microsoft.Reporting.WinForms

Public Class frmRptDrugOutStock
    ''' <summary>
    ''' Holds the single report table for the per-date view. It is rebuilt by DisplayData and read
    ''' by cmdPrint_Click as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Same role as dsRpt, but for the per-drug totals. It is filled by DisplayData2 and read by
    ''' cmdPrint2_Click.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the later .Name and .value assignments are late-bound. One instance
    ''' is shared by both print handlers, and each click overwrites its name and table before adding
    ''' it.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    Private Sub frmRptDrugOutStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Printing stays off until a query returns at least one row, so the print handlers never
        ' read Tables(0) of a still-empty DataSet.
        cmdPrint.Enabled = False
        cmdPrint2.Enabled = False

        ' Subitems added in DisplayData must follow this column order: number, service date, drug
        ' name, amount, unit.
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub

    ''' <summary>
    ''' Both lists use the same two date pickers, so the detail rows and the per-drug totals always
    ''' cover the same range.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ShowData()
        ShowData2()
    End Sub

    ''' <summary>
    ''' Queries dispensing rows grouped by service date and drug. It shows the row count in Label14
    ''' and toggles cmdPrint. On zero rows it clears the list but leaves dsRpt as it was.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim sWhere As String = ""

        ' The picker date is turned into the numeric DATE_SERV form by subtracting 543 from the
        ' year text and appending month and day. For example, "25670115" becomes "2567" - 543 =
        ' 2024, then 2024 & "0115" = 20240115. The value is placed unquoted into the SQL. sWhere
        ' adds nothing as set here.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,A.DATE_SERV,B.DNAME, SUM(A.AMOUNT) AS AMOUNT,A.UNIT", _
                                                  " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", _
                                                  " WHERE A.STATUS_AF <> '8' AND IFNULL(A.LOT_NO,'') = ''" & _
                                                  " AND (DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                  sWhere & _
                                                  " AND B.STATUS = '1'" & _
                                                  " GROUP BY A.DATE_SERV,A.DIDSTD  ORDER BY A.DATE_SERV,DNAME")
        ' The row count decides both the label text and whether printing is allowed.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Me.Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ' Without this clear, rows from an earlier run would stay visible next to a count of
            ' 0.
            Me.ListView1.Items.Clear()
            Me.Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 and, in the same pass, a 13-column all-string table for the report. Only
    ''' FIELD1–4 and FIELD6–8 get values; the other columns stay null.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13 As DataColumn
        Dim dRows, objRow As DataRow
        Dim dt As DataTable
        Dim ordX As ListViewItem
        Dim strNo As String = ""
        ' Every column is String, so numeric AMOUNT and formatted dates are stored as text in the
        ' report table.
        dt = New DataTable
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)

        Try
            ' BeginUpdate holds repainting while rows are added; EndUpdate after the loop shows
            ' them all at once.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRows = ds.Tables(0).Rows(i)

                strNo = (i + 1).ToString
                ordX = ListView1.Items.Add(strNo)
                ' Reverses the year shift used in the query. For example, "20240115" gives 2024 +
                ' 543 = 2567 & "0115" = "25670115". That string is parsed as yyyyMMdd in the
                ' current culture and shown as "d MMM yyyy".
                If dRows("DATE_SERV") <> "" Then
                    ordX.SubItems.Add(Date.ParseExact((dRows("DATE_SERV").ToString.Substring(0, 4) + 543) & dRows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ordX.SubItems.Add("")
                End If
                If Not IsDBNull(dRows("DNAME")) Then
                    ordX.SubItems.Add(dRows("DNAME"))
                Else
                    ordX.SubItems.Add("")
                End If
                ' CInt rounds any fractional sum to a whole number for display only. The report
                ' row below gets the unrounded value.
                If Not IsDBNull(dRows("AMOUNT")) Then
                    ordX.SubItems.Add(CInt(dRows("AMOUNT")).ToString("#,##0"))
                Else
                    ordX.SubItems.Add("")
                End If
                If Not IsDBNull(dRows("UNIT")) Then
                    ' Unit codes are turned into names by a lookup call. The same call runs again
                    ' for the report row, so each data row makes two lookups.
                    ordX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRows("UNIT")))
                Else
                    ordX.SubItems.Add("")
                End If
                ' Index is zero-based, so the 1st, 3rd, 5th… rows are tinted, giving alternating
                ' bands.
                If ordX.Index Mod 2 = 0 Then
                    ordX.BackColor = System.Drawing.Color.MintCream
                End If

                ' Clearing inside the loop empties dsRpt before the finished dt is attached after
                ' the loop. The result is exactly one table, even when the method runs again.
                dsRpt.Tables.Clear()
                objRow = dt.NewRow
                ' FIELD1 and FIELD2 repeat the report title and header text on every row, so the
                ' report can read them from any row.
                objRow("FIELD1") = "รายงานจำนวนยาและเวชภัณฑ์ที่จ่ายแต่ยังไม่มีการตัด Stock "
                ' Replaces the abbreviated unit-type prefix in the facility name with its full
                ' form, then adds the date range as picked in the pickers' own format.
                objRow("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & ControlChars.NewLine & _
                                    "ประมวลผลตั้งแต่วันที่  " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")
                objRow("FIELD3") = strNo
                objRow("FIELD4") = dRows("DNAME")
                objRow("FIELD7") = dRows("AMOUNT")
                ' Uses the same year shift as the list column. Unlike the list, there is no empty
                ' check before parsing here.
                objRow("FIELD6") = Date.ParseExact((dRows("DATE_SERV").ToString.Substring(0, 4) + 543) & dRows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                objRow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRows("UNIT"))

                dt.Rows.Add(objRow)
            Next
            ' dt becomes Tables(0), which cmdPrint_Click binds to the report.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter and date range as ShowData, but grouped only by drug, so AMOUNT sums across all
    ''' dates in the range. The count goes to Label1 and printing to cmdPrint2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim sWhere As String = ""

        ' Without DATE_SERV in the select or group list, each DIDSTD gives exactly one row,
        ' ordered by drug name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,B.DNAME, SUM(A.AMOUNT) AS AMOUNT,A.UNIT", _
                                                  " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", _
                                                  " WHERE A.STATUS_AF <> '8' AND IFNULL(A.LOT_NO,'') = ''" & _
                                                  " AND (DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                  sWhere & _
                                                  " AND B.STATUS = '1'" & _
                                                  " GROUP BY A.DIDSTD  ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Me.Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint2.Enabled = True
        Else
            Me.ListView2.Items.Clear()
            Me.Label1.Text = "จำนวน 0 รายการ"
            cmdPrint2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors DisplayData for ListView2, which has no date column. The report table uses the same
    ''' 13-column layout but leaves FIELD6 empty.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13 As DataColumn
        Dim dRows, objRow As DataRow
        Dim dt As DataTable
        Dim ordX As ListViewItem
        Dim strNo As String = ""
        dt = New DataTable
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRows = ds.Tables(0).Rows(i)

                strNo = (i + 1).ToString
                ordX = ListView2.Items.Add(strNo)
                If Not IsDBNull(dRows("DNAME")) Then
                    ordX.SubItems.Add(dRows("DNAME"))
                Else
                    ordX.SubItems.Add("")
                End If
                If Not IsDBNull(dRows("AMOUNT")) Then
                    ordX.SubItems.Add(CInt(dRows("AMOUNT")).ToString("#,##0"))
                Else
                    ordX.SubItems.Add("")
                End If
                If Not IsDBNull(dRows("UNIT")) Then
                    ordX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRows("UNIT")))
                Else
                    ordX.SubItems.Add("")
                End If
                If ordX.Index Mod 2 = 0 Then
                    ordX.BackColor = System.Drawing.Color.MintCream
                End If

                ' Same as in DisplayData: clearing here leaves exactly one table in dsRpt2 once
                ' the loop ends.
                dsRpt2.Tables.Clear()
                objRow = dt.NewRow
                objRow("FIELD1") = "รายงานจำนวนยาและเวชภัณฑ์ที่จ่ายแต่ยังไม่มีการตัด Stock "
                objRow("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & ControlChars.NewLine & _
                                    "ประมวลผลตั้งแต่วันที่  " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")
                objRow("FIELD3") = strNo
                objRow("FIELD4") = dRows("DNAME")
                ' The raw summed amount goes to the report, while the list shows the CInt-rounded,
                ' grouped form.
                objRow("FIELD7") = dRows("AMOUNT")
                objRow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dRows("UNIT"))

                dt.Rows.Add(objRow)
            Next
            ' dt becomes Tables(0) of dsRpt2, which cmdPrint2_Click reads.
            dsRpt2.Tables.Add(dt)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the per-date report layout and binds dsRpt's table to it in a new viewer form.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frmReport As New frmReportView
        Dim RptParam As New ReportParameter("RateId")

        ' The layout file is found relative to the program's startup folder, so the Reports folder
        ' must be deployed beside the executable.
        frmReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugOutStock.rdlc"
        frmReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name defined inside the .rdlc layout, or the report
        ' finds no data. Both layouts use the same name.
        CurrentReportDataSource.Name = "DataSet20F"
        ' Safe to index here only because the button is enabled after DisplayData has attached a
        ' table.
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frmReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag equals "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReport.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmdPrint_Click, but with the per-drug layout and dsRpt2.
    ''' </summary>
    Private Sub cmdPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint2.Click
        Dim frmReport2 As New frmReportView
        Dim RptParam As New ReportParameter("RateId")

        frmReport2.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugOutStock2.rdlc"
        frmReport2.ReportViewer1.LocalReport.DataSources.Clear()
        ' The shared data source object is renamed and rebound on every click, so whichever button
        ' was pressed last decides its contents.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        frmReport2.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frmReport2.ShowDialog()
        End If
    End Sub

End Class
