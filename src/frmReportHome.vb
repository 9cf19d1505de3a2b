''' <summary>
''' Builds a per-village household and population summary from two MySQL aggregate queries, shows it
''' in a ListView and passes the same figures to a local RDLC report. cmdProcess_Click runs one
''' query for homes whose village code is not '00', grouped by code, and a second for homes with
''' code '00', grouped by village name. Each result goes through DisplayData, which appends one
''' ListView row per group and a totals row, and rebuilds the form-level dsRpt table.
''' cmdPrintReport1_Click binds dsRpt's first table to the report viewer, so Process must run before
''' Print; the print button is enabled only after a query has returned rows.
''' </summary>
Public Class frmReportHome

    ''' <summary>
    ''' Holds the report table that DisplayData builds and cmdPrintReport1_Click binds; it stays
    ''' empty until a query has returned rows.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and the Name and value accesses on it are
    ''' late-bound; one instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Sets up the grid columns once; their order must match the order in which DisplayData adds
    ''' sub-items.
    ''' </summary>
    Private Sub frmReportHome_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Printing stays off until cmdProcess_Click has filled dsRpt, because the print handler
        ' reads dsRpt.Tables(0).
        cmdPrintReport1.Enabled = False

        With ListView1
            ' The first two columns have width 0, so the tambon code and the raw village value are
            ' stored on each row but never shown.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนหลังคาเรือน", 110, HorizontalAlignment.Right)
            .Columns.Add("ในเขตเทศบาล", 100, HorizontalAlignment.Right)
            .Columns.Add("นอกเขตเทศบาล", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ระบุ", 100, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("5-14 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-21 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-59 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("60 ปี ขึ้นไป", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรชาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรหญิง", 100, HorizontalAlignment.Right)
            .Columns.Add("รวม", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    ''' <summary>
    ''' Runs both aggregate queries against the date in DateTimePicker2, then refreshes the grid,
    ''' the row-count label and the print button.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim DS As DataSet
        Dim DS2 As DataSet

        ' The wait cursor stays up while both queries and the per-row tambon name lookups run.
        Cursor.Current = Cursors.WaitCursor

        ' The date is built by subtracting 543 from the picker's four-digit year and appending its
        ' month and day, e.g. "25670315" becomes 2024 and "0315", giving the numeric literal
        ' 20240315. Each age is the year difference minus 1 when the reference month-day sorts
        ' before the birth month-day, since MySQL turns that comparison into 1 or 0. With birth
        ' 2019-06-01 this gives 2024-2019-1 = 4, which falls in AGE1. Home columns count distinct
        ' C.ROWID; age and sex columns count distinct PID.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE AS VILLA,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON" & _
                                                  ",COUNT(DISTINCT(C.ROWID)) AS m_COUNT" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 5) THEN PID END)) AS AGE1" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 5 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 14) THEN PID END)) AS AGE2" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 21) THEN PID END)) AS AGE3" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 59) THEN PID END)) AS AGE4" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN PID END)) AS AGE5" & _
                                                  ",COUNT(DISTINCT(CASE WHEN SEX = '1' THEN PID END)) AS MALE,COUNT(DISTINCT(CASE WHEN SEX = '2' THEN PID END)) AS FEMALE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN LOCATYPE = '1' THEN C.ROWID END)) AS IN_LOCATE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN LOCATYPE = '2' THEN C.ROWID END)) AS OUT_LOCATE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN IFNULL(LOCATYPE,'') = '' THEN C.ROWID END)) AS NON_LOCATE" & _
                                                  "", "m_person A JOIN m_home C ON(A.HOSPCODE = C.HOSPCODE AND A.HID = C.HID)", "WHERE DISCHARGE = '9' AND A.STATUS_AF <> '8' AND TYPEAREA IN('1','3','5') AND C.VILLAGE <> '00' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        ' The grid is cleared here and not before DS2, so DS2's rows are appended below DS's rows
        ' and DS's totals row.
        If DS.Tables(0).Rows.Count > 0 Then

            ListView1.Items.Clear()
            DisplayData(DS)

            ' Shows the number of village groups, not people, formatted with thousands separators.
            Label7.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport1.Enabled = True

        Else

            ' The grid is also cleared when there are no rows, so results from an earlier date do
            ' not stay on screen.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False

            Label7.Text = "จำนวน 0 รายการ"

        End If

        ' Same aggregates as the first query, but only for village code '00', grouped by the
        ' VILLANAME text. ORDER BY VILLANAME+0 makes MySQL sort the names by their numeric value
        ' instead of as text.
        DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLANAME AS VILLA,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON" & _
                                                  ",COUNT(DISTINCT(C.ROWID)) AS m_COUNT" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 5) THEN PID END)) AS AGE1" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 5 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 14) THEN PID END)) AS AGE2" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 21) THEN PID END)) AS AGE3" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 59) THEN PID END)) AS AGE4" & _
                                                  ",COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN PID END)) AS AGE5" & _
                                                  ",COUNT(DISTINCT(CASE WHEN SEX = '1' THEN PID END)) AS MALE,COUNT(DISTINCT(CASE WHEN SEX = '2' THEN PID END)) AS FEMALE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN LOCATYPE = '1' THEN C.ROWID END)) AS IN_LOCATE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN LOCATYPE = '2' THEN C.ROWID END)) AS OUT_LOCATE" & _
                                                  ",COUNT(DISTINCT(CASE WHEN IFNULL(LOCATYPE,'') = '' THEN C.ROWID END)) AS NON_LOCATE" & _
                                                  "", "m_person A JOIN m_home C ON(A.HOSPCODE = C.HOSPCODE AND A.HID = C.HID)", "WHERE DISCHARGE = '9' AND A.STATUS_AF <> '8' AND TYPEAREA IN('1','3','5') AND C.VILLAGE = '00' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLANAME ORDER BY C.TAMBON,C.VILLANAME+0 ")

        ' When DS2 is empty the label and button keep the state the first query set.
        If DS2.Tables(0).Rows.Count > 0 Then

            DisplayData(DS2)

            ' The label adds both result counts; the totals rows DisplayData adds are not
            ' included.
            Label7.Text = "จำนวน " & (DS.Tables(0).Rows.Count + DS2.Tables(0).Rows.Count).ToString("#,##0") & " รายการ"
            cmdPrintReport1.Enabled = True

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Appends one grid row per result row, then one totals row, and rebuilds dsRpt from this
    ''' call's rows only. On the second call from cmdProcess_Click, dsRpt therefore ends up holding
    ''' only DS2's groups, while the grid shows both sets.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Tmparray() As String = Nothing

        Dim DrTmp As DataRow
        Dim LvItem As ListViewItem = Nothing

        Dim Str As String = ""

        Dim Num1 As Integer = 0
        Dim Num2 As Integer = 0
        Dim Num6 As Integer = 0
        Dim Num7 As Integer = 0
        Dim Num8 As Integer = 0
        Dim Num9 As Integer = 0
        Dim Num10 As Integer = 0
        Dim Num11 As Integer = 0
        Dim Num12 As Integer = 0
        Dim Num13 As Integer = 0
        Dim Num3 As Integer = 0
        Dim Num4 As Integer = 0
        Dim Num5 As Integer = 0

        Dim Str1 As String = ""
        Dim Str2 As String = ""

        ' A fresh local table is created on each call. FIELD1 to FIELD17 are the column names the
        ' report is bound to, and every value is stored as a string.
        Dim dtTmp As New DataTable

        dtTmp.Clear()

        Dim DSC01 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim DSC02 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim DSC03 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim DSC04 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim DSC05 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim DSC06 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim DSC07 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim DSC08 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim DSC09 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim DSC10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim DSC11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim DSC12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim DSC13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim DSC14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim DSC15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim DSC16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim DSC17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        dtTmp.Columns.Add(DSC01)
        dtTmp.Columns.Add(DSC02)
        dtTmp.Columns.Add(DSC03)
        dtTmp.Columns.Add(DSC04)
        dtTmp.Columns.Add(DSC05)
        dtTmp.Columns.Add(DSC06)
        dtTmp.Columns.Add(DSC07)
        dtTmp.Columns.Add(DSC08)
        dtTmp.Columns.Add(DSC09)
        dtTmp.Columns.Add(DSC10)
        dtTmp.Columns.Add(DSC11)
        dtTmp.Columns.Add(DSC12)
        dtTmp.Columns.Add(DSC13)
        dtTmp.Columns.Add(DSC14)
        dtTmp.Columns.Add(DSC15)
        dtTmp.Columns.Add(DSC16)
        dtTmp.Columns.Add(DSC17)

        Try
            ListView1.BeginUpdate()

            ' Each pass fills the hidden code columns, the display name, the count columns, the
            ' running totals and one report row.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                DrTmp = ds.Tables(0).Rows(i)
                ' Str1 is the 1-based running number written to the report's FIELD2; it restarts
                ' at 1 on every call.
                Str1 = i + 1

                LvItem = ListView1.Items.Add(DrTmp("TAMBON"))
                LvItem.SubItems.Add(DrTmp("VILLA"))

                ' A tambon code of "000000" gets the fixed label instead of a name lookup.
                If DrTmp("TAMBON") <> "000000" Then

                    ' Values longer than two characters (names from the second query) are appended
                    ' as they are; two-character codes are treated as village numbers.
                    If DrTmp("VILLA").ToString.Length > 2 Then

                        Str2 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(DrTmp("TAMBON")) & " " & DrTmp("VILLA")
                        LvItem.SubItems.Add(Str2)

                    Else

                        ' CInt removes leading zeros, so village "03" is shown as the tambon name
                        ' followed by the Thai label and 3.
                        Str2 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(DrTmp("TAMBON")) & " หมู่ " & CInt(DrTmp("VILLA")).ToString("0")
                        LvItem.SubItems.Add(Str2)

                    End If

                Else

                    Str2 = "นอกเขตฯ"
                    LvItem.SubItems.Add(Str2)

                End If

                ' The order of these sub-items must match the column order set in
                ' frmReportHome_Load: households, the three location counts, the five age bands,
                ' male, female, total.
                LvItem.SubItems.Add(CInt(DrTmp("M_COUNT")).ToString("#,##0"))

                LvItem.SubItems.Add(CInt(DrTmp("IN_LOCATE")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("OUT_LOCATE")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("NON_LOCATE")).ToString("#,##0"))

                LvItem.SubItems.Add(CInt(DrTmp("AGE1")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("AGE2")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("AGE3")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("AGE4")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("AGE5")).ToString("#,##0"))

                LvItem.SubItems.Add(CInt(DrTmp("MALE")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DrTmp("FEMALE")).ToString("#,##0"))

                ' The row total is male plus female only, so people whose SEX is neither '1' nor
                ' '2' are left out of it.
                LvItem.SubItems.Add(CInt(DrTmp("MALE") + DrTmp("FEMALE")).ToString("#,##0"))

                ' Alternate rows get a tint based on position in the whole list, which includes
                ' earlier calls' rows and totals row.
                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.MintCream
                End If

                ' Totals are local to this call, so each call's totals row covers only that
                ' dataset's groups.
                Num1 += CInt(DrTmp("M_COUNT"))
                Num6 += CInt(DrTmp("IN_LOCATE"))
                Num7 += CInt(DrTmp("OUT_LOCATE"))
                Num8 += CInt(DrTmp("NON_LOCATE"))
                Num9 += CInt(DrTmp("AGE1"))
                Num10 += CInt(DrTmp("AGE2"))
                Num11 += CInt(DrTmp("AGE3"))
                Num12 += CInt(DrTmp("AGE4"))
                Num13 += CInt(DrTmp("AGE5"))
                Num3 += CInt(DrTmp("MALE"))
                Num4 += CInt(DrTmp("FEMALE"))
                Num5 += CInt(DrTmp("MALE") + DrTmp("FEMALE"))

                ' Runs on each iteration and removes the table added by a previous call, so the
                ' dtTmp added after the loop is the only table left.
                dsRpt.Tables.Clear()

                Dim drTmp1 As DataRow = dtTmp.NewRow
                ' The header text comes from ModVariable.vHname, with the abbreviated facility
                ' prefix replaced by the full Thai wording.
                drTmp1("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drTmp1("FIELD2") = Str1
                drTmp1("FIELD3") = Str2
                ' The report fields follow a different order from the grid: location counts in 7
                ' to 9, sex in 10 to 12 and age bands in 13 to 17.
                drTmp1("FIELD6") = CInt(DrTmp("M_COUNT"))
                drTmp1("FIELD7") = CInt(DrTmp("IN_LOCATE"))
                drTmp1("FIELD8") = CInt(DrTmp("OUT_LOCATE"))
                drTmp1("FIELD9") = CInt(DrTmp("NON_LOCATE"))
                drTmp1("FIELD10") = CInt(DrTmp("MALE"))
                drTmp1("FIELD11") = CInt(DrTmp("FEMALE"))
                drTmp1("FIELD12") = CInt(DrTmp("MALE") + DrTmp("FEMALE"))
                drTmp1("FIELD13") = CInt(DrTmp("AGE1"))
                drTmp1("FIELD14") = CInt(DrTmp("AGE2"))
                drTmp1("FIELD15") = CInt(DrTmp("AGE3"))
                drTmp1("FIELD16") = CInt(DrTmp("AGE4"))
                drTmp1("FIELD17") = CInt(DrTmp("AGE5"))
                dtTmp.Rows.Add(drTmp1)
            Next
            ' Added after the loop. If ds has no rows the loop never runs, so this table is added
            ' without the earlier one being cleared.
            dsRpt.Tables.Add(dtTmp)

            ' The totals row leaves both hidden code cells blank and puts the Thai total label in
            ' the visible name column.
            LvItem = ListView1.Items.Add("")
            LvItem.SubItems.Add("")
            LvItem.SubItems.Add("รวม")
            LvItem.SubItems.Add(Num1.ToString("#,##0"))
            LvItem.SubItems.Add(Num6.ToString("#,##0"))
            LvItem.SubItems.Add(Num7.ToString("#,##0"))
            LvItem.SubItems.Add(Num8.ToString("#,##0"))
            LvItem.SubItems.Add(Num9.ToString("#,##0"))
            LvItem.SubItems.Add(Num10.ToString("#,##0"))
            LvItem.SubItems.Add(Num11.ToString("#,##0"))
            LvItem.SubItems.Add(Num12.ToString("#,##0"))
            LvItem.SubItems.Add(Num13.ToString("#,##0"))
            LvItem.SubItems.Add(Num3.ToString("#,##0"))
            LvItem.SubItems.Add(Num4.ToString("#,##0"))
            LvItem.SubItems.Add(Num5.ToString("#,##0"))

            ListView1.EndUpdate()

        Catch ex As Exception
            ' A failure inside the loop leaves the rows added so far in the grid and shows only
            ' the exception message.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the report viewer on rptHome.rdlc, fed from the dsRpt table that the last Process run
    ''' built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim frmReportView1 As New frmReportView
        ' This parameter is created but never added to the local report.
        Dim parRateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The .rdlc file is loaded from a Reports folder next to the executable; if that file is
        ' missing, rendering fails.
        frmReportView1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHome.rdlc"

        ' Clearing first ensures the viewer has exactly one data source.
        frmReportView1.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name defined inside rptHome.rdlc, otherwise the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        ' Reads Tables(0), which exists only after DisplayData has run; the button state protects
        ' this line.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is fully configured but the viewer is
        ' never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmReportView1.ShowDialog()
        End If

    End Sub

End Class
