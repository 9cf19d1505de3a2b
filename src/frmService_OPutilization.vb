' Computes outpatient utilization figures per hospital code and shows them as yearly and monthly
' tables, a chart and printable reports. The Process button rebuilds the population table r_pop,
' then rebuilds the monthly table r_op_ur and its two yearly roll-ups (one by calendar year, one
' by the GYEAR grouping). It then re-reads the population totals and passes them to the update_ur1
' and update_ur2 calls on all three tables. ShowData fills ListView1 and the chart from one yearly
' table, chosen by the optCEAR/optGEAR radio buttons. Clicking a year in ListView1 loads that
' year's months into ListView2. Each display pass also builds an in-memory table that the two
' print buttons bind to the same report file.
Imports System.Data.SqlClient
Imports DPUruNet
Imports Microsoft.Reporting.WinForms
Public Class frmService_OPutilization

    ''' <summary>
    ''' Population totals cached from the first row of r_pop. They are filled on load and again
    ''' after processing, and are passed to the update_ur1 and update_ur2 calls; they stay 0 while
    ''' r_pop is empty.
    ''' </summary>
    Dim tmpPOP_IN As Integer = 0, tmpPOP_OUT As Integer = 0, tmpPOP_ALL As Integer = 0
    ''' <summary>
    ''' Holds the yearly report table built by DisplayData; cmdPrint1 binds its Tables(0), so it is
    ''' usable only after a successful display pass.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the monthly report table built by DisplayData2 and bound by cmdPrint2.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' The year text taken from the selected ListView1 row; it is used in the monthly query, in
    ''' Label6 and in the monthly report title. It keeps its previous value when nothing is
    ''' selected.
    ''' </summary>
    Dim tmpYear As String = ""
    ''' <summary>
    ''' One report data source shared by both print buttons. It is declared As Object, so Name and
    ''' value are set late-bound; each print replaces its value with the current table.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Both print buttons stay disabled until a display pass finds rows. This handler then shows
    ''' the population totals already stored in r_pop and the yearly figures already stored, without
    ''' recomputing anything.
    ''' </summary>
    Private Sub frmService_OPutilization_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrint2.Enabled = False
        cmdPrint1.Enabled = False

        With ListView1
            .Columns.Add("ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("UR", 80, HorizontalAlignment.Center)
            .Columns.Add("OP UR", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("เดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("UR", 80, HorizontalAlignment.Center)
            .Columns.Add("OP UR", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim ds As DataSet
        ' Only the first row of r_pop is read, even though COUNT_POP_PERSON may insert one row per
        ' hospital code; the values are shown with thousands separators and kept raw in the cached
        ' fields.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_pop", "")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPOPin.Text = CType(ds.Tables(0).Rows(0)("pop_in"), Integer).ToString("#,##0")
            tmpPOP_IN = ds.Tables(0).Rows(0)("pop_in")

            txtPOPout.Text = CType(ds.Tables(0).Rows(0)("pop_out"), Integer).ToString("#,##0")
            tmpPOP_OUT = ds.Tables(0).Rows(0)("pop_out")

            txtPOPall.Text = CType(ds.Tables(0).Rows(0)("pop_all"), Integer).ToString("#,##0")
            tmpPOP_ALL = ds.Tables(0).Rows(0)("pop_all")
        End If

        ShowData()
    End Sub

    ''' <summary>
    ''' The order matters. The population table and the utilization tables are rebuilt first, then
    ''' r_pop is re-read so the update calls receive the fresh totals instead of the values loaded
    ''' at startup.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        COUNT_POP_PERSON()
        OP_UR()

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim ds As DataSet
        ' This repeats the load-time read so the text boxes and cached totals match the r_pop rows
        ' that COUNT_POP_PERSON just wrote.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_pop", "")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPOPin.Text = CType(ds.Tables(0).Rows(0)("pop_in"), Integer).ToString("#,##0")
            tmpPOP_IN = ds.Tables(0).Rows(0)("pop_in")

            txtPOPout.Text = CType(ds.Tables(0).Rows(0)("pop_out"), Integer).ToString("#,##0")
            tmpPOP_OUT = ds.Tables(0).Rows(0)("pop_out")

            txtPOPall.Text = CType(ds.Tables(0).Rows(0)("pop_all"), Integer).ToString("#,##0")
            tmpPOP_ALL = ds.Tables(0).Rows(0)("pop_all")
        End If

        ' Each of the three tables gets both update calls with the same totals. The last argument
        ' names the year column: "CYEAR" for r_op_ur and r_op_ur_cyear, "GYEAR" for r_op_ur_gyear.
        ' These calls must follow OP_UR, because OP_UR empties and refills those tables.
        ClsBusinessEntity.Lc_BusinessEntity.update_ur1("r_op_ur", tmpPOP_IN, tmpPOP_ALL, "CYEAR")
        ClsBusinessEntity.Lc_BusinessEntity.update_ur2("r_op_ur", tmpPOP_IN, tmpPOP_ALL, "CYEAR")
        ClsBusinessEntity.Lc_BusinessEntity.update_ur1("r_op_ur_gyear", tmpPOP_IN, tmpPOP_ALL, "GYEAR")
        ClsBusinessEntity.Lc_BusinessEntity.update_ur2("r_op_ur_gyear", tmpPOP_IN, tmpPOP_ALL, "GYEAR")
        ClsBusinessEntity.Lc_BusinessEntity.update_ur1("r_op_ur_cyear", tmpPOP_IN, tmpPOP_ALL, "CYEAR")
        ClsBusinessEntity.Lc_BusinessEntity.update_ur2("r_op_ur_cyear", tmpPOP_IN, tmpPOP_ALL, "CYEAR")


        ' Refreshes ListView1 and the chart from whichever yearly table the radio buttons select;
        ' ListView2 is left as it was.
        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces r_pop with the rows from SELECT_POP. The truncate happens only when the query
    ''' returns rows, so an empty result leaves the old population figures in place.
    ''' </summary>
    Private Sub COUNT_POP_PERSON()
        Dim ds As DataSet = New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_POP()
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_pop")
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Each source row becomes one insert with every value wrapped in single quotes.
                ' The source columns POP1 to POP5 go into POPTYPE1 to POPTYPE5, and HOSPCODE goes
                ' into HCODE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pop (HCODE,POP_MALE,POP_FEMALE,POP_IN,POP_OUT,POP_ALL,POPTYPE1,POPTYPE2,POPTYPE3,POPTYPE4,POPTYPE5)",
                                            "'" & ds.Tables(0).Rows(i)("HOSPCODE") _
                                            & "','" & ds.Tables(0).Rows(i)("POP_MALE").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP_FEMALE").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP_IN").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP_OUT").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP_ALL").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP1").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP2").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP3").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP4").ToString _
                                            & "','" & ds.Tables(0).Rows(i)("POP5").ToString & "'")
            Next
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds r_op_ur with one row per source row (per hospital and service month), then sums it
    ''' into r_op_ur_gyear and r_op_ur_cyear. Visit counts are stored as text and added as integers,
    ''' so any non-numeric count raises an exception that this method does not catch.
    ''' </summary>
    Private Sub OP_UR()
        Dim tmpCYEAR As String = "", tmpDATE_SERV As String = "", tmpMY As String = ""
        Dim tmpMAX_DATE As String = "", tmpD As String = ""
        Dim tmpVisit_IN As String = "0", tmpOP_VISIT_IN As String = "0", tmpVisit_Out As String = "0", tmpOP_VISIT_Out As String = "0"
        Dim tmpVisit_ALL As String = "0", tmpOP_VISIT_ALL As String = "", tmpMINDATE As String = "", tmpMAXDATE As String = ""
        Dim tmpHospcode As String = ""

        ' r_op_ur is emptied before the query runs, so an empty source result leaves the table
        ' empty.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_op_ur")
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_OP_VISIT_MONTH_UR(vICD10OP, "")

        Dim iGYEAR As Integer
        Dim tmpGYEAR_D As String = ""
        For k = 0 To ds.Tables(0).Rows.Count - 1
            ' MYEAR is compared against two-digit month codes here and below. Rows for months 10
            ' to 12 get GYEAR+544, all other months GYEAR+543 (the Buddhist-era offset). This
            ' folds October to December into the next year's group: GYEAR 2023 in month 11 gives
            ' 2567, and GYEAR 2024 in month 03 also gives 2567.
            If ds.Tables(0).Rows(k)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(k)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(k)("MYEAR").ToString = "12" Then
                Try
                    ' A DBNull or non-numeric GYEAR makes the addition fail, and the row is stored
                    ' under the year "0000".
                    iGYEAR = CType(ds.Tables(0).Rows(k)("GYEAR") + 544, Integer)
                    tmpGYEAR_D = iGYEAR.ToString
                Catch ex As Exception
                    tmpGYEAR_D = "0000"
                End Try
            Else
                Try
                    iGYEAR = CType(ds.Tables(0).Rows(k)("GYEAR") + 543, Integer)
                    tmpGYEAR_D = iGYEAR.ToString
                Catch ex As Exception
                    tmpGYEAR_D = "0000"
                End Try
            End If

            tmpHospcode = ds.Tables(0).Rows(k)("HOSPCODE").ToString
            tmpDATE_SERV = ds.Tables(0).Rows(k)("MONTH_SERV").ToString
            tmpMY = ds.Tables(0).Rows(k)("MYEAR").ToString
            ' The calendar-year key uses +543 for every month, so for the same row CYEAR and the
            ' GYEAR grouping differ only for months 10 to 12.
            Try
                iGYEAR = CType(ds.Tables(0).Rows(k)("GYEAR") + 543, Integer)
                tmpCYEAR = iGYEAR.ToString
            Catch ex As Exception
                tmpCYEAR = "0000"
            End Try

            tmpVisit_IN = ds.Tables(0).Rows(k)("visit_in").ToString
            tmpOP_VISIT_IN = ds.Tables(0).Rows(k)("op_visit_in").ToString

            tmpVisit_Out = ds.Tables(0).Rows(k)("visit_out").ToString
            tmpOP_VISIT_Out = ds.Tables(0).Rows(k)("op_visit_out").ToString

            tmpMAX_DATE = ds.Tables(0).Rows(k)("max_date").ToString
            ' MONTH_SERV is a year-month string (DisplayData2 reads the month at positions 4 to
            ' 5), so appending "01" gives the first day, for example "202403" becomes "20240301".
            tmpMINDATE = tmpDATE_SERV & "01"
            ' The integer sum is converted back to text when assigned to the string variables; for
            ' example, 120 in-area visits plus 35 out-of-area visits store "155".
            tmpVisit_ALL = CType(tmpVisit_IN, Integer) + CType(tmpVisit_Out, Integer)
            tmpOP_VISIT_ALL = CType(tmpOP_VISIT_IN, Integer) + CType(tmpOP_VISIT_Out, Integer)

            ' Every row except the last is treated as a complete month. It gets the month's last
            ' day and its day count from the month code; February uses 29 when GYEAR Mod 4 is 0,
            ' otherwise 28. A month code outside "01" to "12" leaves tmpMAXDATE and tmpD at the
            ' previous row's values.
            If k < ds.Tables(0).Rows.Count - 1 Then
                If tmpMY = "01" Or tmpMY = "03" Or tmpMY = "05" Or tmpMY = "07" Or tmpMY = "08" Or tmpMY = "10" Or tmpMY = "12" Then
                    tmpMAXDATE = tmpDATE_SERV & "31"
                    tmpD = "31"
                ElseIf tmpMY = "04" Or tmpMY = "06" Or tmpMY = "09" Or tmpMY = "11" Then
                    tmpMAXDATE = tmpDATE_SERV & "30"
                    tmpD = "30"
                ElseIf tmpMY = "02" Then
                    If CType(ds.Tables(0).Rows(k)("GYEAR"), Integer) Mod 4 = 0 Then
                        tmpD = "29"
                    Else
                        tmpD = "28"
                    End If
                    tmpMAXDATE = tmpDATE_SERV & tmpD
                End If
            Else
                ' The last row covers only up to max_date, so its day count runs from day 1 to
                ' that day. For example, max_date "20240315" against "20240301" gives 15 - 1 + 1 =
                ' 15, and the Integer result is stored as text in tmpD.
                If k = ds.Tables(0).Rows.Count - 1 Then
                    tmpMAXDATE = tmpMAX_DATE
                    tmpD = CType(tmpMAX_DATE.Substring(6, 2), Integer) - CType(tmpMINDATE.Substring(6, 2), Integer) + 1
                End If
            End If

            tmpMINDATE = tmpDATE_SERV & "01"

            ' DAYMONTH gets the day count worked out above. The roll-ups below sum it, so a year
            ' of twelve complete months yields 365 or 366 days.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_op_ur (HCODE,CYEAR,GYEAR,MONTH_SERV,MINDATE,MAXDATE,DAYMONTH,VISIT_IN,OP_VISIT_IN,VISIT_OUT,OP_VISIT_OUT,VISIT_ALL,OP_VISIT_ALL)",
                                            "'" & tmpHospcode & "','" & tmpCYEAR & "','" & tmpGYEAR_D & "','" & tmpDATE_SERV _
                                            & "','" & tmpMINDATE & "','" & tmpMAXDATE & "','" & tmpD _
                                            & "','" & tmpVisit_IN & "','" & tmpOP_VISIT_IN & "','" & tmpVisit_Out _
                                            & "','" & tmpOP_VISIT_Out & "','" & tmpVisit_ALL & "','" & tmpOP_VISIT_ALL & "'")
        Next

        '-----------------------------------------------------------------------------------

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_op_ur_gyear")
        ' Sums the monthly rows per hospital code and GYEAR value. For months 10 to 12 that value
        ' was written from the +544 offset, so each group spans the months labelled with the same
        ' year.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE, GYEAR, SUM(DAYMONTH) AS DAYMONTH, SUM(VISIT_IN) AS VISIT_IN, SUM(OP_VISIT_IN) AS OP_VISIT_IN, SUM(VISIT_OUT) AS VISIT_OUT, SUM(OP_VISIT_OUT) AS OP_VISIT_OUT, SUM(VISIT_ALL) AS VISIT_ALL, SUM(OP_VISIT_ALL) AS OP_VISIT_ALL ",
                                                      "r_op_ur",
                                                      "GROUP BY HCODE, GYEAR")

        ' Each grouped row is copied as text into r_op_ur_gyear. If r_op_ur is empty, no rows are
        ' inserted and the table stays empty after the truncate.
        If ds2.Tables(0).Rows.Count > 0 Then
            For k = 0 To ds2.Tables(0).Rows.Count - 1
                tmpHospcode = ds2.Tables(0).Rows(k)("HCODE").ToString
                tmpVisit_IN = ds2.Tables(0).Rows(k)("visit_in").ToString
                tmpOP_VISIT_IN = ds2.Tables(0).Rows(k)("op_visit_in").ToString
                tmpVisit_Out = ds2.Tables(0).Rows(k)("visit_out").ToString
                tmpOP_VISIT_Out = ds2.Tables(0).Rows(k)("op_visit_out").ToString
                tmpVisit_ALL = ds2.Tables(0).Rows(k)("visit_all").ToString
                tmpOP_VISIT_ALL = ds2.Tables(0).Rows(k)("op_visit_all").ToString
                tmpD = ds2.Tables(0).Rows(k)("daymonth").ToString
                tmpGYEAR_D = ds2.Tables(0).Rows(k)("GYEAR").ToString

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_op_ur_gyear (HCODE,GYEAR,DAYMONTH,VISIT_IN,OP_VISIT_IN,VISIT_OUT,OP_VISIT_OUT,VISIT_ALL,OP_VISIT_ALL)",
                                                "'" & tmpHospcode & "','" & tmpGYEAR_D & "','" & tmpD _
                                                & "','" & tmpVisit_IN & "','" & tmpOP_VISIT_IN & "','" & tmpVisit_Out _
                                                & "','" & tmpOP_VISIT_Out & "','" & tmpVisit_ALL & "','" & tmpOP_VISIT_ALL & "'")
            Next
        End If

        ' Same roll-up as above, but grouped by CYEAR, where every month used the +543 offset, so
        ' each group holds the months of one calendar year.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_op_ur_cyear")
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE, CYEAR, SUM(DAYMONTH) AS DAYMONTH, SUM(VISIT_IN) AS VISIT_IN, SUM(OP_VISIT_IN) AS OP_VISIT_IN, SUM(VISIT_OUT) AS VISIT_OUT, SUM(OP_VISIT_OUT) AS OP_VISIT_OUT, SUM(VISIT_ALL) AS VISIT_ALL, SUM(OP_VISIT_ALL) AS OP_VISIT_ALL ",
                                       "r_op_ur",
                                      "GROUP BY HCODE, CYEAR")

        If ds2.Tables(0).Rows.Count > 0 Then
            For k = 0 To ds2.Tables(0).Rows.Count - 1
                tmpHospcode = ds2.Tables(0).Rows(k)("HCODE").ToString
                tmpVisit_IN = ds2.Tables(0).Rows(k)("visit_in").ToString
                tmpOP_VISIT_IN = ds2.Tables(0).Rows(k)("op_visit_in").ToString
                tmpVisit_Out = ds2.Tables(0).Rows(k)("visit_out").ToString
                tmpOP_VISIT_Out = ds2.Tables(0).Rows(k)("op_visit_out").ToString
                tmpVisit_ALL = ds2.Tables(0).Rows(k)("visit_all").ToString
                tmpOP_VISIT_ALL = ds2.Tables(0).Rows(k)("op_visit_all").ToString
                tmpD = ds2.Tables(0).Rows(k)("daymonth").ToString
                tmpCYEAR = ds2.Tables(0).Rows(k)("CYEAR").ToString

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_op_ur_cyear (HCODE,CYEAR,DAYMONTH,VISIT_IN,OP_VISIT_IN,VISIT_OUT,OP_VISIT_OUT,VISIT_ALL,OP_VISIT_ALL)",
                                                "'" & tmpHospcode & "','" & tmpCYEAR & "','" & tmpD _
                                                & "','" & tmpVisit_IN & "','" & tmpOP_VISIT_IN & "','" & tmpVisit_Out _
                                                & "','" & tmpOP_VISIT_Out & "','" & tmpVisit_ALL & "','" & tmpOP_VISIT_ALL & "'")
            Next
        End If

    End Sub

    ''' <summary>
    ''' optCEAR selects r_op_ur_cyear ordered by CYEAR; otherwise r_op_ur_gyear ordered by GYEAR is
    ''' used. cmdPrint1 is enabled only when rows come back. On an empty table ListView1 is cleared,
    ''' but the chart and dsRpt keep their earlier contents.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet

        If optCEAR.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_op_ur_cyear", " ORDER BY CYEAR")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_op_ur_gyear", " ORDER BY GYEAR")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrint1.Enabled = True
        Else
            ListView1.Items.Clear()

            cmdPrint1.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 and the two chart series from the yearly rows, and builds a nine-column
    ''' string table for the report. The fifth column is named FEILD5, and every assignment here
    ''' uses that same spelling. Any exception is reported with the "Error002" message box.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim strData As String = ""

        Dim sItems() As String = Nothing

        Dim dtTmp As DataTable = New DataTable
        Dim drTmp1 As DataRow
        Dim dcTmp1, dcTmp2, dcTmp3, dcTmp4, dcTmp5, dcTmp6, dcTmp7, dcTmp8, dcTmp9 As DataColumn
        dtTmp.Clear()

        'FIELD1---------------------------------------------------------------
        dcTmp1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcTmp2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcTmp3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcTmp4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dcTmp5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dcTmp6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcTmp7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcTmp8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcTmp9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        dtTmp.Columns.Add(dcTmp1)
        dtTmp.Columns.Add(dcTmp2)
        dtTmp.Columns.Add(dcTmp3)
        dtTmp.Columns.Add(dcTmp4)
        dtTmp.Columns.Add(dcTmp5)
        dtTmp.Columns.Add(dcTmp6)
        dtTmp.Columns.Add(dcTmp7)
        dtTmp.Columns.Add(dcTmp8)
        dtTmp.Columns.Add(dcTmp9)

        Try
            ListView1.Items.Clear()
            ' The chart series are cleared here and again in DisplayData2, so the chart always
            ' shows whichever list was filled last.
            Chart1.Series("UR IN").Points.Clear()
            Chart1.Series("OP UR IN").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)
                    ' Clearing inside the loop runs on every row, but dtTmp is added only once
                    ' after the loop, so dsRpt ends holding just this one table.
                    dsRpt.Tables.Clear()

                    'FIELD1---------------------------------------------------------------
                    drTmp1 = dtTmp.NewRow()

                    ' The two branches differ only in whether the year label comes from CYEAR or
                    ' GYEAR.
                    If optCEAR.Checked = True Then
                        strData = .Item("CYEAR")
                        With ListView1.Items.Add(strData)
                            ' A DBNull rate or count is shown as "0.00" or "0" and written that
                            ' way to the report table; otherwise the ListView shows a formatted
                            ' number while the report column receives the raw value.
                            If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                                .SubItems.Add("0.00")
                                drTmp1.Item("FIELD3") = "0.00"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                                drTmp1.Item("FIELD3") = ds.Tables(0).Rows(i)("UR_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                                .SubItems.Add("0.00")
                                drTmp1.Item("FIELD4") = "0.00"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                                drTmp1.Item("FIELD4") = ds.Tables(0).Rows(i)("OP_UR_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("VISIT_IN")) = True Then
                                .SubItems.Add("0")
                                drTmp1.Item("FEILD5") = "0"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("VISIT_IN"), Double).ToString("#,##0"))
                                drTmp1.Item("FEILD5") = ds.Tables(0).Rows(i)("VISIT_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_VISIT_IN")) = True Then
                                .SubItems.Add("0")
                                drTmp1.Item("FIELD6") = "0"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_VISIT_IN"), Double).ToString("#,##0"))
                                drTmp1.Item("FIELD6") = ds.Tables(0).Rows(i)("OP_VISIT_IN")
                            End If

                            ' Items at even positions get a light background so rows alternate in
                            ' shade.
                            If .Index Mod 2 = 0 Then
                                .BackColor = Color.MintCream
                            End If

                            ' Chart points receive the year text as X and a formatted string as Y,
                            ' so the chart must parse the Y value; "#,##0.00" adds a separator
                            ' above 999.
                            If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                                Chart1.Series("UR IN").Points.AddXY(strData, "0.00")
                            Else
                                Chart1.Series("UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                                Chart1.Series("OP UR IN").Points.AddXY(strData, "0.00")
                            Else
                                Chart1.Series("OP UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                            End If

                        End With
                    Else
                        ' GYEAR branch, identical to the CYEAR branch above apart from the year
                        ' column it reads.
                        strData = .Item("GYEAR")
                        With ListView1.Items.Add(strData)
                            If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                                .SubItems.Add("0.00")
                                drTmp1.Item("FIELD3") = "0.00"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                                drTmp1.Item("FIELD3") = ds.Tables(0).Rows(i)("UR_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                                .SubItems.Add("0.00")
                                drTmp1.Item("FIELD4") = "0.00"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                                drTmp1.Item("FIELD4") = ds.Tables(0).Rows(i)("OP_UR_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("VISIT_IN")) = True Then
                                .SubItems.Add("0")
                                drTmp1.Item("FEILD5") = "0"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("VISIT_IN"), Double).ToString("#,##0"))
                                drTmp1.Item("FEILD5") = ds.Tables(0).Rows(i)("VISIT_IN")
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_VISIT_IN")) = True Then
                                .SubItems.Add("0")
                                drTmp1.Item("FIELD6") = "0"
                            Else
                                .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_VISIT_IN"), Double).ToString("#,##0"))
                                drTmp1.Item("FIELD6") = ds.Tables(0).Rows(i)("OP_VISIT_IN")
                            End If

                            If .Index Mod 2 = 0 Then
                                .BackColor = Color.MintCream
                            End If

                            If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                                Chart1.Series("UR IN").Points.AddXY(strData, "0.00")
                            Else
                                Chart1.Series("UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                            End If
                            If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                                Chart1.Series("OP UR IN").Points.AddXY(strData, "0.00")
                            Else
                                Chart1.Series("OP UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                            End If

                        End With
                    End If

                    ' FIELD1 holds the service-unit name from vHname, with the abbreviated prefix
                    ' replaced by its full form. FIELD2 and FIELD8 hold the report titles, FIELD7
                    ' the year label and FIELD9 the axis caption, all chosen by optGEAR.
                    drTmp1("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    If optGEAR.Checked = True Then
                        drTmp1("FIELD2") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายปีงบประมาณ"
                    Else
                        drTmp1("FIELD2") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายปี"
                    End If
                    drTmp1("FIELD7") = strData

                    If optGEAR.Checked = True Then
                        drTmp1("FIELD8") = "แสดงแสดงอัตราการใช้บริการ (Utilization Rate) แยกรายปีงบประมาณ"
                        drTmp1("FIELD9") = "ปีงบประมาณ"
                    Else
                        drTmp1("FIELD8") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายปี"
                        drTmp1("FIELD9") = "ปี"
                    End If

                    dtTmp.Rows.Add(drTmp1)
                End With
            Next
            dsRpt.Tables.Add(dtTmp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switching the radio button reloads ListView1 and the chart from the other yearly table;
    ''' ListView2 and dsRpt2 keep the previous monthly data.
    ''' </summary>
    Private Sub optCEAR_Click(sender As Object, e As EventArgs) Handles optCEAR.Click
        ShowData()
    End Sub

    Private Sub optGEAR_Click(sender As Object, e As EventArgs) Handles optGEAR.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Loads the months of the selected year into ListView2. With several rows selected, the loop
    ''' leaves tmpYear at the last one. With none selected, the previous tmpYear is reused, and it
    ''' starts as an empty string.
    ''' </summary>
    Private Sub ListView1Action()

        Dim item As ListViewItem
        For cnt As Integer = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems.Item(cnt)
            tmpYear = item.SubItems(0).Text
        Next

        ' The label depends on optCEAR, while the query below depends on optGEAR; both read the
        ' same radio pair, so they agree when exactly one option is checked.
        If optCEAR.Checked = True Then
            Label6.Text = "ตารางแสดงอัตราการใช้บริการผู้ป่วยนอกแยกรายเดือน จำแนกตามปี " & tmpYear
        Else
            Label6.Text = "ตารางแสดงอัตราการใช้บริการผู้ป่วยนอกแยกรายเดือน จำแนกตามปีงบประมาณ " & tmpYear
        End If


        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet = New DataSet
        If optGEAR.Checked = True Then
            ' The year text is placed into the WHERE clause inside quotes. Adding 0 to MONTH_SERV
            ' makes the sort numeric rather than textual, and GROUP BY MONTH_SERV returns one row
            ' per month.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "r_op_ur", "WHERE GYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "r_op_ur", "WHERE CYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")
        End If


        ' cmdPrint2 is enabled only when the year has monthly rows; otherwise ListView2 is cleared
        ' but the chart is not.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            cmdPrint2.Enabled = True
        Else
            ListView2.Items.Clear()

            cmdPrint2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same display pattern as DisplayData, applied to months. It fills ListView2, replaces the
    ''' chart points with monthly ones and rebuilds dsRpt2 for cmdPrint2. iR, iP, iR_ALL and iP_ALL
    ''' are declared but not read.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim strData As String = "", iR As Integer = 0, iP As Integer = 0, iR_ALL As Integer = 0, iP_ALL As Integer = 0

        Dim sItems() As String = Nothing

        Dim dtTmp As DataTable = New DataTable
        Dim drTmp1 As DataRow
        Dim dcTmp1, dcTmp2, dcTmp3, dcTmp4, dcTmp5, dcTmp6, dcTmp7, dcTmp8, dcTmp9 As DataColumn
        dtTmp.Clear()

        'FIELD1---------------------------------------------------------------
        dcTmp1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcTmp2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcTmp3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcTmp4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dcTmp5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dcTmp6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcTmp7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcTmp8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcTmp9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        dtTmp.Columns.Add(dcTmp1)
        dtTmp.Columns.Add(dcTmp2)
        dtTmp.Columns.Add(dcTmp3)
        dtTmp.Columns.Add(dcTmp4)
        dtTmp.Columns.Add(dcTmp5)
        dtTmp.Columns.Add(dcTmp6)
        dtTmp.Columns.Add(dcTmp7)
        dtTmp.Columns.Add(dcTmp8)
        dtTmp.Columns.Add(dcTmp9)

        Try
            ListView2.Items.Clear()
            Chart1.Series("UR IN").Points.Clear()
            Chart1.Series("OP UR IN").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)
                    dsRpt2.Tables.Clear()

                    'FIELD1---------------------------------------------------------------
                    drTmp1 = dtTmp.NewRow()

                    'FIELD0-----------------------------------------------------------------
                    strData = "'"
                    ' Characters 4 to 5 of MONTH_SERV select a Thai month abbreviation, and the
                    ' label ends with the last two digits of the year plus 543. For example,
                    ' "202311" gives 2023+543 = 2566 and so "พ.ย. 66". A month code outside "01"
                    ' to "12" leaves the label as a single quote, and a value shorter than six
                    ' characters throws, which lands in the catch below.
                    If ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "10" Then
                        strData = "ต.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "11" Then
                        strData = "พ.ย. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "12" Then
                        strData = "ธ.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "01" Then
                        strData = "ม.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "02" Then
                        strData = "ก.พ. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "03" Then
                        strData = "มี.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "04" Then
                        strData = "เม.ย. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "05" Then
                        strData = "พ.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "06" Then
                        strData = "มิ.ย. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "07" Then
                        strData = "ก.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "08" Then
                        strData = "ส.ค. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(4, 2) = "09" Then
                        strData = "ก.ย. " & CStr(CInt(ds.Tables(0).Rows(i)("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    End If
                    With ListView2.Items.Add(strData)
                        If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                            .SubItems.Add("0.00")
                            drTmp1.Item("FIELD3") = "0.00"
                        Else
                            .SubItems.Add(CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                            drTmp1.Item("FIELD3") = ds.Tables(0).Rows(i)("UR_IN")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                            .SubItems.Add("0.00")
                            drTmp1.Item("FIELD4") = "0.00"
                        Else
                            .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                            drTmp1.Item("FIELD4") = ds.Tables(0).Rows(i)("OP_UR_IN")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("VISIT_IN")) = True Then
                            .SubItems.Add("0")
                            drTmp1.Item("FEILD5") = "0"
                        Else
                            .SubItems.Add(CType(ds.Tables(0).Rows(i)("VISIT_IN"), Double).ToString("#,##0"))
                            drTmp1.Item("FEILD5") = ds.Tables(0).Rows(i)("VISIT_IN")
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("OP_VISIT_IN")) = True Then
                            .SubItems.Add("0")
                            drTmp1.Item("FIELD6") = "0"
                        Else
                            .SubItems.Add(CType(ds.Tables(0).Rows(i)("OP_VISIT_IN"), Double).ToString("#,##0"))
                            drTmp1.Item("FIELD6") = ds.Tables(0).Rows(i)("OP_VISIT_IN")
                        End If

                        If .Index Mod 2 = 0 Then
                            .BackColor = Color.MintCream
                        End If

                        If IsDBNull(ds.Tables(0).Rows(i)("UR_IN")) = True Then
                            Chart1.Series("UR IN").Points.AddXY(strData, "0.00")
                        Else
                            Chart1.Series("UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("UR_IN"), Double).ToString("#,##0.00"))
                        End If
                        If IsDBNull(ds.Tables(0).Rows(i)("OP_UR_IN")) = True Then
                            Chart1.Series("OP UR IN").Points.AddXY(strData, "0.00")
                        Else
                            Chart1.Series("OP UR IN").Points.AddXY(strData, CType(ds.Tables(0).Rows(i)("OP_UR_IN"), Double).ToString("#,##0.00"))
                        End If

                    End With
                    ' The report headers here add tmpYear to FIELD2, so the monthly report title
                    ' names the year clicked in ListView1.
                    drTmp1("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    If optGEAR.Checked = True Then
                        drTmp1("FIELD2") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายเดือน ปีงบประมาณ " & tmpYear
                    Else
                        drTmp1("FIELD2") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายเดือน ประจำปี " & tmpYear
                    End If

                    drTmp1("FIELD7") = strData

                    If optGEAR.Checked = True Then
                        drTmp1("FIELD8") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายเดือน"
                        drTmp1("FIELD9") = "ปีงบประมาณ"
                    Else
                        drTmp1("FIELD8") = "แสดงอัตราการใช้บริการ (Utilization Rate) แยกรายเดือน"
                        drTmp1("FIELD9") = "เดือน"
                    End If
                    dtTmp.Rows.Add(drTmp1)
                End With
            Next
            dsRpt2.Tables.Add(dtTmp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each click reruns the monthly load, even when the same year is clicked again.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()

    End Sub

    ''' <summary>
    ''' Loads rptUR.rdlc from the Reports folder beside the executable and binds dsRpt.Tables(0) as
    ''' the data source named "DataSet10F". When ClsLicense.strForTest is "1", the report is bound
    ''' but the dialog is not shown.
    ''' </summary>
    Private Sub cmdPrint1_Click(sender As Object, e As EventArgs) Handles cmdPrint1.Click
        Dim frmReportView As frmReportView = New frmReportView

        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptUR.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same report file and data source name as cmdPrint1, but binds the monthly table
    ''' from dsRpt2.
    ''' </summary>
    Private Sub cmdPrint2_Click(sender As Object, e As EventArgs) Handles cmdPrint2.Click
        Dim frmReportView As frmReportView = New frmReportView

        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptUR.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If
    End Sub
End Class
