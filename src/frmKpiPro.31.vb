' Builds three KPI displays on the form from pre-aggregated rows of r_report_mis joined to
' l_reports_pro, filtered by report number, sub-report and the year chosen in cbo1. Each method
' picks its sub-report from the str1 argument and queries through Lc_Business3.SELECT_TABLE. It
' then turns the stored D_UPDATE stamp into a last-processed note, which it appends to the title
' it stores in tmpReportName. kpi_19_1 reduces the year to one percentage for XML_WRITE_GAUGE.
' kpi_20_6 and kpi_20_7 list one row per HOSPCODE, build an HTML table with a totals row in
' tmpHospName, and hand the full result to XML_WRITE_SINGLE. When there is nothing to chart, each
' method calls XML_WRITE_NULL instead.
Imports FenvaTro.ClsBusiness3
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums TARGET and RESULT1 + RESULT2 over report 49 for the selected year and turns them into
    ''' one coverage percentage for a gauge. It also sets tmpReportName as a side effect. str1 must
    ''' be "1" or "2". Any other value leaves ds3 as a DataSet with no tables, so the Tables(0)
    ''' access below cannot succeed.
    ''' </summary>
    Private Sub kpi_19_1(str1 As String)
        Dim ds3 As New DataSet
        Dim kpi1_value As Double
        Dim kpi1_target As Integer = 0
        Dim kpi1_result As Integer = 0
        kpi1_value = 0.0

        ' Both branches run the same query and differ only in SUB_RPT. The same str1 value later
        ' decides which style of title is built.
        If str1 = "1" Then
            ds3 = Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1 + RESULT2) AS RESULT,D_UPDATE", _
                                      "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                       " WHERE RPT_NO = '49'  AND SUB_RPT = '1'  AND GYEAR = '" & cbo1.SelectedValue & "' ")

        ElseIf str1 = "2" Then
            ds3 = Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1 + RESULT2) AS RESULT,D_UPDATE", _
                                      "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                       " WHERE RPT_NO = '49'  AND SUB_RPT = '2'  AND GYEAR = '" & cbo1.SelectedValue & "' ")
        End If

        ' Only the first row is read, because the query has no GROUP BY and so yields a single
        ' aggregate row. The D_UPDATE read from it is assumed to hold a 14-character
        ' yyyyMMddHHmmss stamp.
        If ds3.Tables(0).Rows.Count > 0 Then
            kpi1_target = ds3.Tables(0).Rows(0).Item("TARGET")
            kpi1_result = ds3.Tables(0).Rows(0).Item("RESULT")
            Dim tmpStartDate As String = ""
            Dim tmpEndDate As String = ""
            Dim tmpD_UPDATE As String = ds3.Tables(0).Rows(0).Item("D_UPDATE")

            Dim tmpD_UPDATE2 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "

            ' The first four characters are the year. In VB, "+" between that string and 543
            ' converts it to a number and adds, so a year Y becomes Y + 543. The remaining 10
            ' characters (month through seconds) are then appended with "&". ParseExact reads the
            ' year through the current culture's calendar, so the output also depends on that
            ' culture.
            Dim datetimeD_UPDATE As Date = Date.ParseExact((tmpD_UPDATE.ToString.Substring(0, 4) + 543) & tmpD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim D_UPDATE_tmp As String
            D_UPDATE_tmp = tmpD_UPDATE2 & datetimeD_UPDATE.ToString("d MMM yyyy HH:mm:ss") & ")"


            ' Sub-report 1 gets a title with an explicit start and end of the processing period.
            ' Only two selected years have such a range written into the code. For any other year,
            ' the start and end parts of the title are left blank.
            If str1 = "1" Then
                If cbo1.SelectedValue = "2557" Then
                    Dim datetimeStartDate As Date = Date.ParseExact("25521001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    tmpStartDate = datetimeStartDate.ToString("d MMM yyyy")

                    Dim datetimeEndDate As Date = Date.ParseExact("25570930", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    tmpEndDate = datetimeEndDate.ToString("d MMM yyyy")
                ElseIf cbo1.SelectedValue = "2558" Then
                    Dim datetimeStartDate As Date = Date.ParseExact("25571001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    tmpStartDate = datetimeStartDate.ToString("d MMM yyyy")

                    Dim datetimeEndDate As Date = Date.ParseExact("25630930", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    tmpEndDate = datetimeEndDate.ToString("d MMM yyyy")
                End If

                ' The period range is followed by the last-processed note built from D_UPDATE
                ' above.
                Me.tmpReportName = "ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก<br> ประมวลผลระหว่างวันที่ " & tmpStartDate & " ถึงวันที่ " & tmpEndDate & D_UPDATE_tmp
            ElseIf str1 = "2" Then
                ' Sub-report 2 shows the selected year in place of a date range.
                Me.tmpReportName = "ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก<br> ปีงบประมาณ" & cbo1.SelectedValue & D_UPDATE_tmp
            End If

        End If

        ' A zero target, or the default of 0 when no row came back, sends the empty output instead
        ' of dividing by zero.
        If kpi1_target > 0 Then
            ' Worked example: a result of 150 against a target of 200 gives 150 * 100 / 200 = 75.
            ' "/" is floating-point division here, so 1 of 3 gives 33.333… rather than 0.
            kpi1_value = (kpi1_result * 100) / kpi1_target
            ' Formatting to "0.00" and assigning the text back to a Double rounds the value to two
            ' decimals. For example, 66.666… becomes "66.67" and then 66.67. The 50 and 75 passed
            ' to the gauge are fixed arguments.
            kpi1_value = kpi1_value.ToString("0.00")
            XML_WRITE_GAUGE(kpi1_value, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Blood-pressure screening table for report 40, one row per HOSPCODE. Sub-report 6 is used for
    ''' str1 "1" and sub-report 8 for "2". It fills tmpReportName and tmpHospName, then writes the
    ''' per-hospital result with XML_WRITE_SINGLE. As with kpi_19_1, str1 must be "1" or "2".
    ''' </summary>
    Private Sub kpi_20_6(str1 As String)

        Dim dss As New DataSet
        Dim kpi1_target As Integer = 0
        Dim kpi1_result1 As Integer = 0
        Dim kpi1_result2 As Integer = 0
        Dim kpi1_result3 As Integer = 0
        Dim kpi1_result2_v As Integer = 0
        Dim kpi1_result3_v As Integer = 0
        Dim kpi1_result2_vT As Integer = 0
        Dim kpi1_value_v As Double = 0.0
        Dim kpi1_value_vT As Double = 0.0
        If str1 = "1" Then

            ' MySQL computes two per-hospital percentages, each to two decimals: VALUE = RESULT3 *
            ' 100 / RESULT1 and VALUE2 = RESULT2 * 100 / RESULT1. A NULL quotient, such as from
            ' RESULT1 = 0, becomes 0.00 through IFNULL. Each row therefore arrives with its
            ' percentages already formatted as text.
            dss = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT3)*100/RESULT1,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3", _
                                                "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                " WHERE RPT_NO = '40' AND SUB_RPT = '6' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "2" Then
            dss = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT3)*100/RESULT1,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3", _
                                                 "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                 " WHERE RPT_NO = '40' AND SUB_RPT = '8' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        End If

        ' D_UPDATE is taken from the first hospital row only and stands for the whole report.
        If dss.Tables(0).Rows.Count > 0 Then

            Dim tmpD_UPDATE As String = dss.Tables(0).Rows(0).Item("D_UPDATE")

            Dim tmpD_UPDATE2 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "

            ' Same shift as in kpi_19_1: the four-character year is raised by 543 before exact
            ' parsing under the current culture.
            Dim datetimeD_UPDATE As Date = Date.ParseExact((tmpD_UPDATE.ToString.Substring(0, 4) + 543) & tmpD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim D_UPDATE_tmp As String
            D_UPDATE_tmp = tmpD_UPDATE2 & datetimeD_UPDATE.ToString("d MMM yyyy HH:mm:ss") & ")"


            If str1 = "1" Then
                Me.tmpReportName = "ผลการดำเนินงานคัดกรองความดัน 35 ปี ขึ้นไป<br>ปีงบประมาณ " & cbo1.SelectedValue & "<br> แผนภูมิแสดงร้อยละของประชากรที่มีความดัน SBP 120 mmHg ขึ้นไป <br>และ/หรือ ความดัน DBP 80 mmHg ขึ้นไป " & D_UPDATE_tmp
            ElseIf str1 = "2" Then
                Me.tmpReportName = "ผลการดำเนินงานคัดกรองความดัน 35 ปี ขึ้นไป 6 เดือนแรก (ต.ค.-มี.ค.)<br>ปีงบประมาณ " & cbo1.SelectedValue & "<br> แผนภูมิแสดงร้อยละของประชากรที่มีความดัน SBP 120 mmHg ขึ้นไป <br>และ/หรือ ความดัน DBP 80 mmHg ขึ้นไป " & D_UPDATE_tmp
            End If


            ' One pass over the rows does two jobs: it appends an HTML table row per hospital to
            ' tmpHospName, and it keeps running totals for the summary row. Each hospital label is
            ' its code followed by the name returned by Lc_Business.SELECT_NAME_HOSPITAL.
            For i As Integer = 0 To dss.Tables(0).Rows.Count - 1
                Dim tmpColor As String
                Dim tmpHospcode As String = dss.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(dss.Tables(0).Rows(i).Item("LABEL"))
                Dim kpi1_targetT As String = dss.Tables(0).Rows(i).Item("TARGET")
                Dim kpi1_valueT As String = dss.Tables(0).Rows(i).Item("VALUE")
                Dim kpi1_value2T As String = dss.Tables(0).Rows(i).Item("VALUE2")
                Dim kpi1_result1T As String = dss.Tables(0).Rows(i).Item("RESULT1")
                Dim kpi1_result2T As String = dss.Tables(0).Rows(i).Item("RESULT2")
                Dim kpi1_result3T As String = dss.Tables(0).Rows(i).Item("RESULT3")

                tmpColor = ""
                ' Odd-indexed rows get a light-blue background, so the table alternates plain and
                ' shaded rows starting with a plain first row.
                If i Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If
                ' The first row resets tmpHospName and opens the table with the header row.
                ' Leftover text from an earlier call is therefore discarded rather than appended
                ' to.
                If i = 0 Then
                    Me.tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                         "<tr bgcolor='#CCCCCC'>" & _
                           "<td align='center'>หน่วยบริการ</td>" & _
                           "<td align='center'>เป้าหมาย</td>" & _
                           "<td align='center'>ดำเนินการ</td>" & _
                           "<td align='center'>มีประวัติญาติ<br>สายตรง</td>" & _
                           "<td align='center'>ร้อยละ</td>" & _
                           "<td align='center'>ความดัน SBP 120 mmHg ขึ้นไป<br>และ/หรือ ความดัน DBP 80 mmHg ขึ้นไป</td>" & _
                           "<td align='center'>ร้อยละ</td>" & _
                         "</tr><td align='left'>" & tmpHospcode & _
                         " </td><td align='right'>" & CInt(kpi1_targetT).ToString("#,##0") & _
                         "</td><td align='right'>" & CInt(kpi1_result1T).ToString("#,##0") & _
                         "</td><td align='right'>" & CInt(kpi1_result2T).ToString("#,##0") & _
                         "</td><td align='center'>" & kpi1_value2T & _
                         "</td><td align='right'>" & CInt(kpi1_result3T).ToString("#,##0") & _
                         "</td><td align='center'>" & kpi1_valueT & _
                         "</td></tr>"
                Else
                    ' The percentages are inserted as the SQL-formatted strings. Counts go through
                    ' CInt and are shown with thousands separators.
                    Me.tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpHospcode & _
                        " </td><td align='right'>" & CInt(kpi1_targetT).ToString("#,##0") & _
                        "</td><td align='right'>" & CInt(kpi1_result1T).ToString("#,##0") & _
                        "</td><td align='right'>" & CInt(kpi1_result2T).ToString("#,##0") & _
                        "</td><td align='center'>" & kpi1_value2T & _
                        "</td><td align='right'>" & CInt(kpi1_result3T).ToString("#,##0") & _
                        "</td><td align='center'>" & kpi1_valueT & _
                        "</td></tr>"
                End If
                ' Totals are summed from the raw counts, not from the percentages. The summary
                ' percentages can then be recomputed from the pooled counts.
                kpi1_target += CInt(kpi1_targetT)
                kpi1_result1 += CInt(kpi1_result1T)
                kpi1_result2 += CInt(kpi1_result2T)
                kpi1_result3 += CInt(kpi1_result3T)
            Next
            ' The pooled ratio weights hospitals by their size. For example, 1 of 10 and 90 of 100
            ' give 91 * 100 / 110 = 82.73, not the 50.00 average of the two row percentages. Both
            ' totals use the summed RESULT1 as the denominator.
            kpi1_value_v = (kpi1_result2 * 100) / kpi1_result1
            kpi1_value_v = kpi1_value_v.ToString("0.00")

            kpi1_value_vT = (kpi1_result3 * 100) / kpi1_result1
            kpi1_value_vT = kpi1_value_vT.ToString("0.00")

            ' The grey summary row uses the same column order as the header. Its percentages are
            ' formatted again to two decimals.
            Me.tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                        "<td align='right'>รวม</td>" & _
                        "<td align='right'>" & kpi1_target.ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & kpi1_result1.ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & kpi1_result2.ToString("#,##0") & "</td>" & _
                        "<td align='center'>" & kpi1_value_v.ToString("0.00") & "</td>" & _
                        "<td align='right'>" & kpi1_result3.ToString("#,##0") & "</td>" & _
                        "<td align='center'>" & kpi1_value_vT.ToString("0.00") & "</td>" & _
                        "</tr>"

        End If
        ' The full grouped result, including the LABEL and VALUE columns, goes to
        ' XML_WRITE_SINGLE. With no rows, the empty output is written, and tmpReportName and
        ' tmpHospName keep whatever they held before.
        If dss.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dss)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Diabetes screening counterpart of kpi_20_6 for report 40, using sub-report 5 for str1 "1"
    ''' and 7 for "2". It has one more count column. Its second percentage is RESULT4 over RESULT3,
    ''' not over RESULT1.
    ''' </summary>
    Private Sub kpi_20_7(str1 As String)

        Dim ds As New DataSet
        Dim kpi1_target As Integer = 0
        Dim kpi1_result1 As Integer = 0
        Dim kpi1_result2 As Integer = 0
        Dim kpi1_result3 As Integer = 0
        Dim kpi1_result4 As Integer = 0
        Dim kpi1_result2_v As Integer = 0
        Dim kpi1_result4_v As Integer = 0
        Dim kpi1_result2_vT As Integer = 0
        Dim kpi1_value_v As Double = 0.0
        Dim kpi1_value_vT As Double = 0.0
        If str1 = "1" Then
            ' VALUE is RESULT4 * 100 / RESULT3 and VALUE2 is RESULT2 * 100 / RESULT1. Each is
            ' formatted by MySQL to two decimals and falls back to 0.00 when the quotient is NULL.
            ds = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT4)*100/RESULT3,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3,RESULT4", _
                                         "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                         " WHERE RPT_NO = '40' AND SUB_RPT = '5' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")

        ElseIf str1 = "2" Then
            ds = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT4)*100/RESULT3,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3,RESULT4", _
                                         "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                         " WHERE RPT_NO = '40' AND SUB_RPT = '7' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then

            Dim tmpD_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE")

            Dim tmpD_UPDATE2 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "

            ' Same D_UPDATE conversion as the other two methods, taken from the first row only.
            Dim datetimeD_UPDATE As Date = Date.ParseExact((tmpD_UPDATE.ToString.Substring(0, 4) + 543) & tmpD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim D_UPDATE_tmp As String
            D_UPDATE_tmp = tmpD_UPDATE2 & datetimeD_UPDATE.ToString("d MMM yyyy HH:mm:ss") & ")"


            If str1 = "1" Then
                Me.tmpReportName = "ผลการดำเนินงานคัดกรองเบาหวาน 35 ปี ขึ้นไป<br>ปีงบประมาณ " & cbo1.SelectedValue & "<br> แผนภูมิแสดงร้อยละของประชากรที่มีระดับน้ำตาลสูงกว่า 100 mg% " & D_UPDATE_tmp
            ElseIf str1 = "2" Then
                Me.tmpReportName = "ผลการดำเนินงานคัดกรองเบาหวาน 35 ปี ขึ้นไป 6 เดือนแรก (ต.ค.-มี.ค.) <br>ปีงบประมาณ " & cbo1.SelectedValue & "<br> แผนภูมิแสดงร้อยละของประชากรที่มีระดับน้ำตาลสูงกว่า 100 mg% " & D_UPDATE_tmp
            End If


            ' The loop builds the table rows and running totals in the same way as kpi_20_6, but
            ' carries RESULT3 and RESULT4 as two separate columns.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpColor As String
                Dim tmpHospcode As String = ds.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL"))
                Dim kpi1_targetT As String = ds.Tables(0).Rows(i).Item("TARGET")
                Dim kpi1_valueT As String = ds.Tables(0).Rows(i).Item("VALUE")
                Dim kpi1_value2T As String = ds.Tables(0).Rows(i).Item("VALUE2")
                Dim kpi1_result1T As String = ds.Tables(0).Rows(i).Item("RESULT1")
                Dim kpi1_result2T As String = ds.Tables(0).Rows(i).Item("RESULT2")
                Dim kpi1_result3T As String = ds.Tables(0).Rows(i).Item("RESULT3")
                Dim kpi1_result4T As String = ds.Tables(0).Rows(i).Item("RESULT4")

                tmpColor = ""
                If i Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If
                ' The header here has eight columns. Each data row and the summary row must supply
                ' the same eight cells to stay aligned.
                If i = 0 Then
                    Me.tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                         "<tr bgcolor='#CCCCCC'>" & _
                           "<td align='center'>หน่วยบริการ</td>" & _
                           "<td align='center'>เป้าหมาย</td>" & _
                           "<td align='center'>ดำเนินการ</td>" & _
                           "<td align='center'>มีประวัติญาติ<br>สายตรง</td>" & _
                           "<td align='center'>ร้อยละ</td>" & _
                           "<td align='center'>ตรวจน้ำตาล</td>" & _
                           "<td align='center'>ระดับน้ำตาล<br> 100 mg% ขึ้นไป</td>" & _
                           "<td align='center'>ร้อยละ</td>" & _
                         "</tr><td align='left'>" & tmpHospcode & _
                         " </td><td align='right'>" & CInt(kpi1_targetT).ToString("#,##0") & _
                         "</td><td align='right'>" & CInt(kpi1_result1T).ToString("#,##0") & _
                         "</td><td align='right'>" & CInt(kpi1_result2T).ToString("#,##0") & _
                         "</td><td align='center'>" & kpi1_value2T & _
                         "</td><td align='right'>" & CInt(kpi1_result3T).ToString("#,##0") & _
                         "</td><td align='right'>" & CInt(kpi1_result4T).ToString("#,##0") & _
                         "</td><td align='center'>" & kpi1_valueT & _
                         "</td></tr>"
                Else
                    Me.tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpHospcode & _
                        " </td><td align='right'>" & CInt(kpi1_targetT).ToString("#,##0") & _
                        "</td><td align='right'>" & CInt(kpi1_result1T).ToString("#,##0") & _
                        "</td><td align='right'>" & CInt(kpi1_result2T).ToString("#,##0") & _
                        "</td><td align='center'>" & kpi1_value2T & _
                        "</td><td align='right'>" & CInt(kpi1_result3T).ToString("#,##0") & _
                        "</td><td align='right'>" & CInt(kpi1_result4T).ToString("#,##0") & _
                        "</td><td align='center'>" & kpi1_valueT & _
                        "</td></tr>"
                End If
                ' All five counts are summed so that both summary percentages come from pooled
                ' totals.
                kpi1_target += CInt(kpi1_targetT)
                kpi1_result1 += CInt(kpi1_result1T)
                kpi1_result2 += CInt(kpi1_result2T)
                kpi1_result3 += CInt(kpi1_result3T)
                kpi1_result4 += CInt(kpi1_result4T)
            Next
            ' The first summary percentage pools RESULT2 over RESULT1. The second pools RESULT4
            ' over RESULT3, matching the per-row VALUE2 and VALUE formulas.
            kpi1_value_v = (kpi1_result2 * 100) / kpi1_result1
            kpi1_value_v = kpi1_value_v.ToString("0.00")

            kpi1_value_vT = (kpi1_result4 * 100) / kpi1_result3
            kpi1_value_vT = kpi1_value_vT.ToString("0.00")

            Me.tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                        "<td align='right'>รวม</td>" & _
                        "<td align='right'>" & kpi1_target.ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & kpi1_result1.ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & kpi1_result2.ToString("#,##0") & "</td>" & _
                        "<td align='center'>" & kpi1_value_v.ToString("0.00") & "</td>" & _
                        "<td align='right'>" & kpi1_result3.ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & kpi1_result4.ToString("#,##0") & "</td>" & _
                        "<td align='center'>" & kpi1_value_vT.ToString("0.00") & "</td>" & _
                        "</tr>"
        End If
        ' Output follows the same rule as kpi_20_6: the grouped rows are written as a single
        ' series, or the empty output is written when nothing matched.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
End Class
