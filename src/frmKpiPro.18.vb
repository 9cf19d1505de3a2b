' Turns the year chosen in cbo1 into KPI output for the form's XML writers. kpi_21 and kpi_17 sum
' a report's target and result columns into one percentage for a gauge, while kpi_21_1 returns one
' row per HOSPCODE and also renders those rows as an HTML table. Each method sets the shared form
' field tmpReportName (kpi_21_1 also sets tmpHospName) before it calls XML_WRITE_GAUGE,
' XML_WRITE_SINGLE or XML_WRITE_NULL. Option Strict Off lets the code subtract from SelectedValue
' late-bound and convert implicitly between String, Double and data-row Objects.
Option Strict Off

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gauge for report 44. str1 picks both the SUB_RPT row to sum and the date window shown in the
    ''' heading. It must be "1" to "6": any other value leaves START_DATE empty, and the Substring
    ''' calls below need eight characters.
    ''' </summary>
    Private Sub kpi_21(ByVal str1 As String)
        Dim _rowSum As Integer = 0
        Dim _resultSum As Integer = 0
        Dim START_DATE, END_DATE, D_UPDATE As String
        Dim VALUE As Double = 0
        START_DATE = ""
        END_DATE = ""
        ' Windows 1 and 5 start on 1 October of the year before (offset 544), and the rest fall in
        ' the following year (offset 543). For example, a selected value of 2560 with str1 "5"
        ' gives "20161001" to "20170331".
        If str1 = "1" Then
            START_DATE = CInt(cbo1.SelectedValue - 544) & "1001"
            END_DATE = CInt(cbo1.SelectedValue - 544) & "1231"
        ElseIf str1 = "2" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0101"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0331"
        ElseIf str1 = "3" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0401"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0630"
        ElseIf str1 = "4" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0701"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0930"
        ElseIf str1 = "5" Then
            START_DATE = CInt(cbo1.SelectedValue - 544) & "1001"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0331"
        ElseIf str1 = "6" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0401"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0930"
        End If
        Dim ds As New DataSet
        Dim ODay1, ODay2 As String
        ' SELECT_TABLE receives the column list, the FROM clause and the WHERE tail separately.
        ' Because of GROUP BY GYEAR, at most one summed row comes back for the selected year and
        ' sub-report.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '44' AND SUB_RPT = '" & str1 & "' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR")
        ' If no row comes back, tmpReportName keeps whatever an earlier call left in it, and
        ' _rowSum stays 0, so the Else branch writes the null result.
        If ds.Tables(0).Rows.Count > 0 Then
            _rowSum = ds.Tables(0).Rows(0)("TARGET")
            _resultSum = ds.Tables(0).Rows(0)("RESULT")
            ' The 543 subtracted above is added back before parsing. With 2560 and str1 "1",
            ' "20161001" becomes "25601001", which is parsed as yyyyMMdd under CurrentCulture and
            ' then shown as "d MMM yyyy".
            ODay1 = (Date.ParseExact((CDbl(START_DATE.ToString.Substring(0, 4)) + 543) & START_DATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy")
            ODay2 = (Date.ParseExact((CDbl(END_DATE.ToString.Substring(0, 4)) + 543) & END_DATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy")
            D_UPDATE = ds.Tables(0).Rows(0)("D_UPDATE")
            Dim D_UPDATE1 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            ' D_UPDATE must hold at least 14 digits in yyyyMMddHHmmss order. Its first four digits
            ' get 543 added, and the next ten supply the month through the seconds.
            D_UPDATE = D_UPDATE1 & (Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543) & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss") & ")"
            If str1 = "1" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี ไตรมาส 1 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "2" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี ไตรมาส 2 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "3" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี ไตรมาส 3 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี ไตรมาส 4 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "5" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 6-14 ปี ไตรมาส 1-2 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 6-14 ปี ไตรมาส 3-4 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            End If
        End If
        If _rowSum > 0 Then
            ' Result divided by target as a percentage. For example, 37 done out of 120 target
            ' gives 30.8333…
            VALUE = ((_resultSum * 100) / _rowSum)
            ' Formatting to "0.00" and assigning the string back to a Double rounds to two
            ' decimals, so 30.8333… becomes 30.83.
            VALUE = VALUE.ToString("0.00")
            XML_WRITE_GAUGE(VALUE, 50, 75)
        Else
            ' A zero or missing target would divide by zero, so it produces the null output
            ' instead.
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Per-unit version of kpi_21 for the same report 44 and sub-report str1. It uses the same date
    ''' windows and needs the same "1" to "6" precondition. It fills tmpHospName with an HTML table
    ''' and passes the raw rows on.
    ''' </summary>
    Private Sub kpi_21_1(ByVal str1 As String)
        Dim START_DATE, END_DATE As String
        START_DATE = ""
        END_DATE = ""
        If str1 = "1" Then
            START_DATE = CInt(cbo1.SelectedValue - 544) & "1001"
            END_DATE = CInt(cbo1.SelectedValue - 544) & "1231"
        ElseIf str1 = "2" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0101"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0331"
        ElseIf str1 = "3" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0401"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0630"
        ElseIf str1 = "4" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0701"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0930"
        ElseIf str1 = "5" Then
            START_DATE = CInt(cbo1.SelectedValue - 544) & "1001"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0331"
        ElseIf str1 = "6" Then
            START_DATE = CInt(cbo1.SelectedValue - 543) & "0401"
            END_DATE = CInt(cbo1.SelectedValue - 543) & "0930"
        End If
        Dim ds As New DataSet
        ' The percentage is computed and rounded to two places in SQL through FORMAT, so the VALUE
        ' column reaches the table already as text. One row comes back per HOSPCODE.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE,DATE_START,DATE_END,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '44' AND SUB_RPT = '" & str1 & "' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim ODay1, ODay2 As String
            ODay1 = (Date.ParseExact((CDbl(START_DATE.ToString.Substring(0, 4)) + 543) & START_DATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy")
            ODay2 = (Date.ParseExact((CDbl(END_DATE.ToString.Substring(0, 4)) + 543) & END_DATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy")
            ' The heading's last-update time is taken from the first unit's row only.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0)("D_UPDATE")
            Dim D_UPDATE1 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            D_UPDATE = D_UPDATE1 & (Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543) & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss") & ")"
            If str1 = "1" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี แยกรายหน่วยบริการ ไตรมาส 1 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "2" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี แยกรายหน่วยบริการ ไตรมาส 2 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "3" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี แยกรายหน่วยบริการ ไตรมาส 3 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 0-5 ปี แยกรายหน่วยบริการ ไตรมาส 4 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "5" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 6-14 ปี แยกรายหน่วยบริการ ไตรมาส 1-2 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละความครอบคลุมการติดตามภาวะโภชนาการในเด็ก 6-14 ปี แยกรายหน่วยบริการ ไตรมาส 3-4 <br> ประมวลผลระหว่างวันที่ " & ODay1 & " ถึงวันที่ " & ODay2 & D_UPDATE
            End If

            ' The table string is built in row order, with one hospital-name lookup per row
            ' through SELECT_NAME_HOSPITAL.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim LABEL As String = ds.Tables(0).Rows(i)("LABEL")
                Dim color As String = ""
                ' Odd indices get a light-blue background, which alternates the shading of rows 1,
                ' 3, 5 and so on.
                If i Mod 2 <> 0 Then
                    color = " bgcolor ='#99CCFF' "
                Else
                    color = ""
                End If
                ' Row 0 replaces tmpHospName rather than appending to it, which discards any
                ' previous call's table and adds the grey header row before the first unit.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td></tr>" & _
                     "<td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i)("LABEL")) & " </td><td align='right'>" & (CInt(ds.Tables(0).Rows(i)("TARGET"))).ToString("#,##0") & "</td><td align='right'>" & _
                     (CInt(ds.Tables(0).Rows(i)("RESULT"))).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & color & "><td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i)("LABEL")) & " </td><td align='right'>" & (CInt(ds.Tables(0).Rows(i)("TARGET"))).ToString("#,##0") & "</td><td align='right'>" & _
                    (CInt(ds.Tables(0).Rows(i)("RESULT"))).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                End If

            Next
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            ' The whole DataSet goes to the writer, so each unit's LABEL and VALUE columns are
            ' passed on as well as the HTML table.
            XML_WRITE_SINGLE(ds)
        Else
            XML_WRITE_NULL()
        End If
    End Sub


    ''' <summary>
    ''' Gauge for report 48. It has no sub-report or date window, and the heading shows only the
    ''' selected year.
    ''' </summary>
    Private Sub kpi_17(ByVal str1 As String)
        Dim _rowSum As Integer = 0
        Dim _resultSum As Integer = 0

        Dim VALUE As Double = 0
        Dim ds As New DataSet
        ' Without a GROUP BY, the sums cover every matching row for GYEAR in one aggregate row.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '48' AND GYEAR = '" & cbo1.SelectedValue & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            _rowSum = ds.Tables(0).Rows(0)("TARGET")
            _resultSum = ds.Tables(0).Rows(0)("RESULT")
        End If
        Dim D_UPDATE, D_UPDATE1 As String
        ' This read sits outside the row-count check, so the step requires the query to return a
        ' row. The D_UPDATE value must be a 14-digit yyyyMMddHHmmss string for the parse below.
        D_UPDATE = ds.Tables(0).Rows(0)("D_UPDATE")
        D_UPDATE1 = "<br>(ประมวลผลครั้งล่าสุดเมือ "
        D_UPDATE = D_UPDATE1 & (Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543) & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' cbo1.SelectedValue is shown as it stands, without the 543 offset used in kpi_21.
        tmpReportName = "ร้อยละความครอบคลุมการประเมินผู้สูงอายุตามศักยภาพ (ADL)<br>ปีงบประมาณ " & cbo1.SelectedValue & D_UPDATE
        If _rowSum > 0 Then
            ' Same percentage and two-decimal rounding as kpi_21. For example, 90 of 200 gives
            ' 45.00.
            VALUE = (_resultSum * 100) / _rowSum
            VALUE = VALUE.ToString("0.00")
            XML_WRITE_GAUGE(VALUE, 50, 75)
        Else
            XML_WRITE_NULL()
        End If

    End Sub


End Class
