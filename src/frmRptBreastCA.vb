' Builds a coverage report on self breast examination for women aged 30 to 70, by village, plus a
' list of the individual women, from the m_person, m_home and n_breast tables. Load fills the
' village picker and the list columns, then ShowUpdate reads the last processing run from
' l_reports row 15, and ShowData shows the summary if such a run exists. cmdProcess_Click must run
' UPDATE_REMARK before ShowData, because the summary counts only n_breast rows flagged REMARK =
' '1'. It then saves the new date range and refreshes the title. DisplayData and DisplayData2 fill
' the list views and also build the tables in dsRpt2 and dsRpt that the two print buttons pass to
' the RDLC reports. The date pickers show years 543 above the Gregorian yyyyMMdd values stored in
' the database, so every query subtracts 543 and every display adds it back.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

''' <summary>
''' All queries use the two DateTimePicker values as the start and end of the survey period. The end
''' date is also the reference day for computing age.
''' </summary>
Public Class frmRptBreastCA
    ''' <summary>
    ''' Lower and upper age bounds, held as strings because they are spliced straight into the SQL
    ''' text as numbers. A woman counts when her completed age on the end date lies in the inclusive
    ''' range from tmpAge1 to tmpAge2.
    ''' </summary>
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2 for the name-list report. It is cleared and
    ''' refilled on each ShowDataName run.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData for the village summary report. cmdPrintReport1
    ''' reads it as Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so .Name and .value are resolved late-bound at run time. Both print
    ''' buttons reuse this one instance.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Formatted time of the last processing run, written by ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' The print buttons stay disabled until a query returns rows. Label4 is cleared here so that
    ''' the check after ShowUpdate can tell whether a processing run has ever been saved.
    ''' </summary>
    Private Sub frmRptBreastCA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        ' Re-enabled only by ShowData and ShowDataName when their queries return at least one row.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""


        ' Fixed age bounds used by every age filter in ShowData and ShowDataName.
        tmpAge1 = "30"
        tmpAge2 = "70"

        '------------Load villge -----------'
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV is the value read back in ShowDataName. VILLNAME is only the visible text.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        'สรุปรวม'
        With ListView1
            ' The first two columns have zero width, so the tambon and village codes ride along in
            ' each item without being shown. The visible columns start at the third.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("คัดกรองแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("ผิดปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and DATE_SERV are zero-width hidden columns. DisplayData2 must add sub-items
            ' in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่สำรวจ", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        ' ShowUpdate sets Label4 only when l_reports holds a saved processing time. So on a first
        ' run, before any processing, the summary is not queried.
        ShowUpdate()
        If Label4.Text <> "" Then
            ShowData()
        End If

    End Sub
    ''' <summary>
    ''' Builds the window title and restores the last processed date range from l_reports row 15.
    ''' Stored values are Gregorian, such as "20240115" or "20240115093000". The code adds 543 to
    ''' the first four characters and parses the result with the current culture, which relies on
    ''' that culture counting years 543 ahead.
    ''' </summary>
    Private Sub ShowUpdate()
        Dim ds As DataSet
        Me.Text = "รายงานความครอบคลุมสตรี 30 - 70 ปี ที่มีการตรวจเต้านมด้วยตนเอง "
        ' IFNULL turns missing values into empty strings, so the checks below can compare with ""
        ' instead of DBNull.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '15' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' An empty D_UPDATE means the row exists but processing has never been run. The title
            ' then gets the "not yet processed" suffix, and the labels and pickers keep their
            ' defaults.
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tmpLastUpdate As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is yyyyMMddHHmmss. For example, "20240115093000" becomes 2024 + 543 =
                ' 2567, concatenated with "0115093000" from Substring(4, 10), and is then parsed
                ' back into a date for display.
                Me.Text += " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((tmpLastUpdate.ToString.Substring(0, 4) + 543) & tmpLastUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact((tmpLastUpdate.ToString.Substring(0, 4) + 543) & tmpLastUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                Label4.Text = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The parsed start and end dates are written back to the pickers as dd/MM/yyyy
                ' strings and converted to Date implicitly. The next Process or Show run therefore
                ' reuses the saved range.
                DateTimePicker1.Value = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text += " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            Me.Text += " (ยังไม่มีการประมวลผลข้อมูล)"
        End If
    End Sub
    ''' <summary>
    ''' Runs one grouped query that returns, for each hospital, tambon and village, four
    ''' distinct-PID counts. TAGET1 counts women in the age range. WOMEN1 counts those women who
    ''' also have a REMARK = '1' breast record dated inside the period. R1 and R2 split WOMEN1 by
    ''' RESULT '1' and '2'. The result is handed to DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        With ClsBusiness.Lc_Business
            ' Each age test is the year of the end date minus the birth year, minus 1 if the end
            ' date's month-day falls before the birthday. For example, with end 20240115 and birth
            ' 19800320: 2024 − 1980 = 44, and '00-01-15' < '00-03-20' is true (1), so the age is
            ' 43. The LEFT JOIN keeps women with no breast record, so they still count in TAGET1.
            ds = .SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN A.PID END))  AS WOMEN1,COUNT(DISTINCT(CASE WHEN RESULT = '1' AND REMARK = '1' AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END))  AS R1,COUNT(DISTINCT(CASE WHEN RESULT = '2'  AND REMARK = '1' AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END))  AS R2", "m_person A LEFT JOIN n_breast B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE A.STATUS_AF = '1' AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2'  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        End With

        ' With no rows the old list is cleared and printing is blocked. dsRpt2 is left as it was.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per village and a totals row, draws the screened versus
    ''' unscreened pie in Chart2, and builds the 15-column string table in dsRpt2 for
    ''' rptBreast.rdlc. Only FIELD1 to FIELD8 receive values. The others stay empty for the report
    ''' layout.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpTambon() As String = Nothing
        Dim item As ListViewItem

        Dim TP1 As Integer = 0
        Dim TP2 As Integer = 0
        Dim TP3 As Integer = 0
        Dim TP4 As Integer = 0
        Dim TP5 As Integer = 0
        Dim tmpVill As String = ""

        Dim dt As DataTable
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6 As DataColumn
        Dim FIELD7, FIELD8, FIELD9, FIELD10, FIELD11, FIELD12 As DataColumn
        Dim FIELD13, FIELD14, FIELD15 As DataColumn
        Dim NewRow As DataRow

        dt = New DataTable

        dt.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))


        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        dt.Columns.Add(FIELD15)

        Try
            ListView1.Items.Clear()
            ' The chart is rebuilt from scratch, so repeated runs do not stack points.
            Chart2.Series("Series1").Points.Clear()

            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1

                ' Clearing inside the loop leaves dsRpt2 empty until the single Tables.Add after
                ' the loop. The print button therefore always sees exactly one table.
                Me.dsRpt2.Tables.Clear()

                NewRow = dt.NewRow

                ' The first two values go into the hidden code columns. The village label follows
                ' as the first visible cell.
                item = ListView1.Items.Add(ds.Tables(0).Rows(I)("TAMBON"))
                item.SubItems.Add(ds.Tables(0).Rows(I)("VILLAGE"))
                ' A tambon code of "000000" marks homes outside the service area and gets a fixed
                ' label. Otherwise the tambon name is looked up and joined with either the village
                ' name (for village '00') or the village number without leading zeros, for example
                ' "05" becomes "5".
                If ds.Tables(0).Rows(I)("TAMBON") <> "000000" Then
                    If ds.Tables(0).Rows(I)("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(I)("TAMBON")) & " " & ds.Tables(0).Rows(I)("VILLANAME")
                        item.SubItems.Add(tmpVill)
                    Else
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(I)("TAMBON")) & " หมู่ " & CInt(ds.Tables(0).Rows(I)("VILLAGE")).ToString("0")
                        item.SubItems.Add(tmpVill)
                    End If
                Else
                    tmpVill = "นอกเขตฯ"
                    item.SubItems.Add(tmpVill)
                End If
                item.SubItems.Add(CInt(ds.Tables(0).Rows(I)("TAGET1")).ToString("#,##0"))
                item.SubItems.Add(CInt(ds.Tables(0).Rows(I)("WOMEN1")).ToString("#,##0"))
                ' With nothing screened the normal and abnormal percentages are shown as 0.00,
                ' which avoids dividing by zero. The raw counts still appear in parentheses.
                If ds.Tables(0).Rows(I)("WOMEN1") = "0" Then 'ถ้าไม่มีคนตรวจ
                    item.SubItems.Add("0.00" & " (" & ds.Tables(0).Rows(I)("R1") & ")")
                    item.SubItems.Add("0.00" & " (" & ds.Tables(0).Rows(I)("R2") & ")")
                Else
                    ' The ratio is rounded to a whole number by CInt before being formatted. For
                    ' example, R1 = 18 and WOMEN1 = 20 give 1800 / 20 = 90, shown as "90.00 (18)".
                    ' R1 = 1 and WOMEN1 = 3 give 33.33, rounded to 33 and shown as "33.00 (1)".
                    item.SubItems.Add(CInt((ds.Tables(0).Rows(I)("R1") * 100) / ds.Tables(0).Rows(I)("WOMEN1")).ToString("0.00") & " (" & ds.Tables(0).Rows(I)("R1") & ")")
                    item.SubItems.Add(CInt((ds.Tables(0).Rows(I)("R2") * 100) / ds.Tables(0).Rows(I)("WOMEN1")).ToString("0.00") & " (" & ds.Tables(0).Rows(I)("R2") & ")")
                End If
                ' Coverage is screened over target, kept as a Double with two decimals. For
                ' example, WOMEN1 = 20 and TAGET1 = 50 give "40.00".
                item.SubItems.Add(CDbl((ds.Tables(0).Rows(I)("WOMEN1") * 100) / ds.Tables(0).Rows(I)("TAGET1")).ToString("#0.00")) 'ร้อยละคัดกรองแล้ว
                ' Alternate rows are shaded by their position in the list.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                TP1 += CInt(ds.Tables(0).Rows(I)("TAGET1"))
                TP2 += CInt(ds.Tables(0).Rows(I)("WOMEN1"))
                ' TP3 collects the target women not yet screened. It feeds only the second chart
                ' slice.
                TP3 += CInt(ds.Tables(0).Rows(I)("TAGET1") - ds.Tables(0).Rows(I)("WOMEN1"))
                TP4 += CInt(ds.Tables(0).Rows(I)("R1"))
                TP5 += CInt(ds.Tables(0).Rows(I)("R2"))
                ' The header texts are repeated on every report row so that the RDLC can take them
                ' from any row. vHname has its short health-centre prefix replaced by the full
                ' form.
                NewRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                NewRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                NewRow("FIELD4") = "แสดงข้อมูลความครอบคลุมสตรี 30 - 70 ปี ที่ได้รับการตรวจเต้านมด้วยตนเอง"
                NewRow("FIELD3") = tmpVill
                NewRow("FIELD5") = ds.Tables(0).Rows(I)("TAGET1")
                NewRow("FIELD6") = ds.Tables(0).Rows(I)("WOMEN1")
                NewRow("FIELD7") = ds.Tables(0).Rows(I)("R1")
                NewRow("FIELD8") = ds.Tables(0).Rows(I)("R2")
                ' FIELD3 holds the same village label shown in the list. FIELD5 to FIELD8 hold the
                ' raw counts, not the percentages.
                dt.Rows.Add(NewRow)
            Next
            ' The table is attached only after every row has been added. An exception part way
            ' through leaves dsRpt2 with no table.
            dsRpt2.Tables.Add(dt)

            ' The totals row recomputes the percentages from the summed counts instead of
            ' averaging the per-village percentages. Here they are not rounded through CInt.
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(TP1.ToString("#,##0"))
            item.SubItems.Add(TP2.ToString("#,##0"))
            If TP2 = 0 Then
                item.SubItems.Add("0.00" & " (" & "0" & ")")
                item.SubItems.Add("0.00" & " (" & "0" & ")")
            Else
                item.SubItems.Add(((TP4 * 100) / TP2).ToString("0.00") & " (" & TP4.ToString("#,##0") & ")")
                item.SubItems.Add(((TP5 * 100) / TP2).ToString("0.00") & " (" & TP5.ToString("#,##0") & ")")
            End If
            ' Overall coverage is total screened over total target.
            item.SubItems.Add(((TP2 * 100) / TP1).ToString("#0.00"))


            ' Two slices: screened (TP2) and not yet screened (TP3). Together they add up to TP1.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", TP2)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", TP3)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Processing runs in a fixed order. First the REMARK flags are rebuilt for the chosen period.
    ''' Then the summary is recomputed from those flags. Then the run time, user and date range are
    ''' saved to l_reports row 15. Finally the title and labels are refreshed from what was saved.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click '<------- ประมวลผลเป้าหมาย

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        '------- UPDATE PID REMARK'
        UPDATE_REMARK()
        ' ShowData must follow UPDATE_REMARK. Its WOMEN1, R1 and R2 counts depend on the REMARK
        ' flags just written.
        ShowData()
        ' Takes 543 off the first four characters of the server time, the reverse of the +543 in
        ' ShowUpdate. The value stored as D_UPDATE then survives that round trip.
        Dim tmpDateUpdate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Updatem_table takes the table, the SET text and the WHERE text. The picker dates are
        ' stored in the same Gregorian yyyyMMdd form that ShowUpdate parses.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDateUpdate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '15'")
        ' Re-reading row 15 updates the title, Label4, Label5 and the pickers to match what was
        ' just stored.
        ShowUpdate()

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub
    ''' <summary>
    ''' Rebuilds the REMARK flag in n_breast so that only each woman's latest examination counts.
    ''' First, every STATUS_AF '2' is set to '1'. Then every REMARK '1' is reset to '0'. Then the
    ''' row holding each PID's latest DATE_SERV among rows with STATUS_AF other than '8' gets REMARK
    ''' '1', but only if that date lies inside the picker period and its status is '1'.
    ''' </summary>
    Private Sub UPDATE_REMARK()
        'SET STATUS
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast", "STATUS_AF = '1'", " STATUS_AF = '2'  ")

        '-----------------   UPDATE REMARK -------------------------------------------------------------------------------------------'
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast", "REMARK = '0'", " REMARK = '1'  ")
        ' The join matches on both PID and the maximum date, so a woman whose latest examination
        ' is outside the period gets no flag at all. An earlier in-range visit is not counted
        ' instead. Two rows sharing the same latest date would both be flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast A  INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM n_breast WHERE STATUS_AF <> '8'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "REMARK = '1'", " (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND STATUS_AF = '1' ")

    End Sub
    ''' <summary>
    ''' Lists individual women for the chosen filter, optionally restricted to one village, and
    ''' passes the rows to DisplayData2. Label17 shows the row count.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ds As DataSet
        ' The end date is built from the server date, but the queries below use DateTimePicker2.
        Dim DateEnd As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strAmpur, strWhere, strWhereVill As String
        Dim str, strChk As String
        strAmpur = ""
        strWhere = ""
        str = ""
        strChk = ""
        strWhereVill = ""


        ' The combo value is the tambon id plus the village number, or plus the village name for
        ' village '00'. A value longer than four characters is treated as the name form and
        ' matched against CONCAT(TAMBON, VILLANAME). Otherwise it is matched against
        ' CONCAT(TAMBON, VILLAGE).
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strAmpur = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                strWhere = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                strAmpur = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                strWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        Else
            strAmpur = ""
            strWhere = ""
        End If
        ' Only one option adds a filter, tried in the order 1, 2, 3. If none is checked, str stays
        ' empty and every woman passing the base filter is listed, of any age.
        If optShow1.Checked = True Then
            strChk = " "
            ' Option 1 keeps women in the age range whose breast record is either dated in the
            ' period or null, or who have no OPD diagnosis starting with the ICD-10 breast cancer
            ' codes C50 or D05 in the period. Inside the outer parentheses AND binds tighter than
            ' OR, so the three tests are alternatives.
            str = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR A.PID NOT IN(SELECT PID FROM m_diagnosis_opd WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8' AND (DIAGCODE LIKE 'C50%' OR DIAGCODE LIKE 'D05%')) OR DATE_SERV IS NULL) " 'เพิ่มเงื่อนไข
        Else
            If optShow2.Checked = True Then
                strChk = " "
                ' Option 2 keeps women in the age range with an in-period breast record that is
                ' flagged REMARK = '1'. This is the screened group counted as WOMEN1 in ShowData.
                str = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND REMARK = '1'  " 'เพิ่มเงื่อนไข
            Else
                If optShow3.Checked = True Then

                    strChk = " "
                    ' Option 3 keeps women in the age range with neither a C50 or D05 diagnosis
                    ' nor any n_breast record in the period. These are the unscreened women.
                    str = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (A.PID NOT IN (SELECT PID FROM m_diagnosis_opd WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND (DIAGCODE LIKE 'C50%' OR DIAGCODE LIKE 'D05%')))  AND A.PID NOT IN( SELECT PID FROM n_breast WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")" 'เพิ่มเงื่อนไข
                End If
            End If
        End If

        ' The LEFT JOIN keeps women with no breast record, and GROUP BY A.PID collapses them to
        ' one row each. Sorting by HOUSE+0 orders house numbers numerically within each village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN n_breast B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE  A.STATUS_AF <> '8'  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' " & str & strChk & strAmpur & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' With no rows the list is cleared, the count shows zero and printing is blocked.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน " & 0 & " รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per woman, decoding CID and names through ModEnCrypt. It
    ''' fetches each woman's flagged examination in the period with a separate query, and builds the
    ''' 14-column table in dsRpt for rptBreastName.rdlc.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpTambon() As String = Nothing
        Dim newItem As ListViewItem

        Dim tmpAge As String = ""
        ' In this method tmpAge2 is a local string. It hides the form field that holds the upper
        ' age bound.
        Dim tmpAge2 As String = ""
        Dim tmpDateCKD As String = ""
        Dim tmpDateCKD2 As String = ""
        Dim tmpBirthDate As Date
        Dim tmpCID As String = ""
        Dim tmpTambonCode As String = ""

        Dim dt As DataTable
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6 As DataColumn
        Dim FIELD7, FIELD8, FIELD9, FIELD10, FIELD11, FIELD12 As DataColumn
        Dim FIELD13, FIELD14 As DataColumn

        Dim NewRow As DataRow
        Dim tmpPreName As String = ""
        Dim tmpName As String = ""
        Dim tmpVill As String = ""
        dt = New DataTable

        dt.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)

        tmpVill = ""
        tmpDateCKD = ""
        tmpAge2 = ""
        tmpAge = ""
        tmpDateCKD2 = ""


        Dim ds2 As DataSet
        Try
            ListView2.Items.Clear()

            ' BeginUpdate stops the list from repainting while rows are added. EndUpdate after the
            ' loop redraws it once.
            ListView2.BeginUpdate()

            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1

                ' Cleared on every pass, so dsRpt ends up holding only the table added after the
                ' loop.
                Me.dsRpt.Tables.Clear()

                NewRow = dt.NewRow

                ' ROWID goes into the hidden first column. Women with no breast record get an
                ' empty value.
                If IsDBNull(ds.Tables(0).Rows(I)("ROWID")) = False Then
                    newItem = ListView2.Items.Add(ds.Tables(0).Rows(I)("ROWID"))
                Else
                    newItem = ListView2.Items.Add("")
                End If

                If IsDBNull(ds.Tables(0).Rows(I)("PID")) = False Then
                    newItem.SubItems.Add(ds.Tables(0).Rows(I)("PID"))
                Else
                    newItem.SubItems.Add("-")
                End If

                If IsDBNull(ds.Tables(0).Rows(I)("HN")) = False Then
                    newItem.SubItems.Add(ds.Tables(0).Rows(I)("HN"))
                Else
                    newItem.SubItems.Add("-")
                End If


                ' A CID that fails to decode shows an error text in the list and leaves the
                ' report's CID field empty, and the loop carries on.
                If IsDBNull(ds.Tables(0).Rows(I)("CID")) = False Then
                    Try
                        newItem.SubItems.Add(ModEnCrypt.Decode(ds.Tables(0).Rows(I)("CID")))
                        tmpCID = ModEnCrypt.Decode(ds.Tables(0).Rows(I)("CID"))
                    Catch ex As Exception
                        newItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try

                Else
                    newItem.SubItems.Add("-")
                End If

                If IsDBNull(ds.Tables(0).Rows(I)("PRENAME")) = False Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(I)("PRENAME"))
                End If

                ' Name decoding is guarded the same way. One bad record then shows an error text
                ' instead of aborting the whole list.
                Try
                    newItem.SubItems.Add(tmpPreName & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("LNAME")))
                    tmpName = tmpPreName & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(I)("LNAME"))
                Catch ex As Exception
                    newItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try

                If IsDBNull(ds.Tables(0).Rows(I)("BIRTH")) = False Then
                    '------------------วันเกิดและอายุ------------------------------------------------------'
                    tmpDateCKD = ds.Tables(0).Rows(I)("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(I)("BIRTH").ToString.Substring(4, 4)
                    ' BIRTH is Gregorian yyyyMMdd. 543 is added to the year before parsing, as
                    ' elsewhere in the form.
                    tmpBirthDate = Date.ParseExact(tmpDateCKD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' The age is counted from the birth date to today, not to the end of the
                    ' period. A birth date that is not in the past gets an error text instead of
                    ' an age.
                    If ModEnCrypt.CheckDate(tmpBirthDate.ToString("dd/MM/yyyy")) = True Then
                        Dim LastVisitDate As Date
                        Dim HowOld_YY As Integer = 0
                        Dim HowOld_MM As Integer = 0
                        Dim HowOld_DD As Integer = 0
                        Dim GG As String = Nothing
                        Dim Result As String
                        LastVisitDate = Date.ParseExact(tmpDateCKD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If LastVisitDate < Date.Now Then
                            Dim diff As TimeSpan = Date.Now - LastVisitDate
                            ' The elapsed time is turned into a DateTime counted from 1 January of
                            ' year 1, and 1 is subtracted from its year, month and day. For
                            ' example, 8766 days (24 × 365 + 6 leap days) gives 0025-01-01, which
                            ' reads as 24 years, 0 months and 0 days.
                            Dim d As New DateTime(diff.Ticks)
                            HowOld_YY = d.Year - 1
                            HowOld_MM = d.Month - 1
                            HowOld_DD = d.Day - 1
                            GG = HowOld_YY.ToString & " ปี " & HowOld_MM.ToString & " เดือน " & HowOld_DD.ToString & " วัน "
                            tmpAge = HowOld_YY.ToString
                        Else
                            GG = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        newItem.SubItems.Add(Date.ParseExact(tmpDateCKD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        newItem.SubItems.Add(tmpAge)
                        '------------------------------------------------------------------------------------------'
                    Else
                        newItem.SubItems.Add("")
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("")
                End If
                If IsDBNull(ds.Tables(0).Rows(I)("HOUSE")) = False Then
                    ' Village '00' rows show the house number with the village name. Others show
                    ' the house number and the village number without leading zeros.
                    If ds.Tables(0).Rows(I)("VILLAGE") = "00" Then
                        newItem.SubItems.Add(ds.Tables(0).Rows(I)("HOUSE") & " " & ds.Tables(0).Rows(I)("VILLANAME"))
                        tmpVill = ds.Tables(0).Rows(I)("HOUSE") & " หมู่ " & ds.Tables(0).Rows(I)("VILLANAME")
                    Else
                        newItem.SubItems.Add(ds.Tables(0).Rows(I)("HOUSE") & " หมู่ " & CInt(ds.Tables(0).Rows(I)("VILLAGE")).ToString("0"))
                        tmpVill = ds.Tables(0).Rows(I)("HOUSE") & " หมู่ " & CInt(ds.Tables(0).Rows(I)("VILLAGE")).ToString("0")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                    tmpVill = ""
                End If

                ' A second query per woman picks her in-period breast record flagged REMARK = '1'.
                ' UPDATE_REMARK sets that flag on at most one date per PID.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,DATE_SERV,RESULT", "n_breast", " WHERE PID = '" & ds.Tables(0).Rows(I)("PID") & "' AND STATUS_AF <> '8' AND DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND REMARK = '1'  GROUP BY PID")
                ' When a record is found, the raw DATE_SERV fills the hidden column, followed by
                ' the display date and the result text for RESULT '1' or '2'.
                If ds2.Tables(0).Rows.Count > 0 Then
                    newItem.SubItems.Add(ds2.Tables(0).Rows(0)("DATE_SERV"))
                    newItem.SubItems.Add(Date.ParseExact(ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateCKD2 = Date.ParseExact(ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    ' RESULT '1' is shown as normal and '2' as abnormal, matching the R1 and R2
                    ' split in ShowData.
                    Select Case ds2.Tables(0).Rows(0)("RESULT")
                        Case "1" 'ปกติ
                            newItem.SubItems.Add("ปกติ")
                        Case "2" 'ผิดปกติ
                            newItem.SubItems.Add("ผิดปกติ")
                    End Select

                Else
                    tmpDateCKD2 = ""
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                End If
                ' Alternate rows are shaded first. The pink check below then overrides the shading
                ' for women with no flagged examination.
                If newItem.Index Mod 2 = 0 Then
                    newItem.BackColor = Color.MintCream
                End If
                ' An empty tmpDateCKD2 means no flagged examination in the period. Those rows are
                ' highlighted so unscreened women stand out.
                If tmpDateCKD2 = "" Then
                    newItem.BackColor = Color.LightPink
                End If

                ' FIELD1 carries the hospital and period heading and FIELD3 the report title,
                ' repeated on every row for the RDLC. Both take the period from Label4 and Label5.
                NewRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                NewRow("FIELD2") = ds.Tables(0).Rows(I)("HN")
                NewRow("FIELD4") = tmpName
                NewRow("FIELD5") = tmpCID
                NewRow("FIELD6") = ds.Tables(0).Rows(I)("PID")
                NewRow("FIELD7") = tmpAge
                NewRow("FIELD8") = tmpVill
                NewRow("FIELD9") = tmpDateCKD2
                NewRow("FIELD3") = "รายชื่อข้อมูลสตรี 30 - 70 ปี ที่ได้รับการตรวจเต้านมด้วยตนเอง"
                dt.Rows.Add(NewRow)
            Next
            Me.ListView2.EndUpdate()
            ' The table is added only after the loop finishes. An exception part way through
            ' leaves dsRpt without a table.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the village summary report. It loads rptBreast.rdlc from the Reports folder under the
    ''' application directory, and binds dsRpt2's table under the name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim prj As New frmReportView
        Dim myReportParameter As New ReportParameter("RateId")

        ' The path is resolved at run time, so the .rdlc file must be deployed beside the
        ' executable.
        prj.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptBreast.rdlc"
        prj.ReportViewer1.LocalReport.DataSources.Clear()

        ' The name must match the dataset name defined inside the RDLC file, or the report finds
        ' no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        prj.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the report is prepared but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            prj.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim prj As New frmReportView
        Dim myReportParameter As New ReportParameter("RateId")

        ' Same flow as the summary print, but with the name-list layout fed from dsRpt.
        prj.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptBreastName.rdlc"
        prj.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt.Tables(0) exists only after DisplayData2 has finished. The button is enabled only
        ' after ShowDataName has returned rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        prj.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            prj.ShowDialog()
        End If
    End Sub
End Class
