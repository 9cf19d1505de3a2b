' Builds one KPI from report number 37 in two forms, picked by a string code: kpi_9 takes codes 1,
' 3, 5, 7, 9 and 11 and makes a single summed percentage, while kpi_9_1 takes codes 2, 4, 6, 8, 10
' and 12 and breaks the figures down per HOSPCODE. Both read the fiscal year from cbo1 and query
' r_report_mis joined to l_reports_pro through Lc_Business3.SELECT_TABLE. Both turn D_UPDATE into
' a timestamp suffix for the title stored in the form field tmpReportName. kpi_9 passes its
' percentage to XML_WRITE_GAUGE. kpi_9_1 builds an HTML table in tmpHospName and passes the whole
' DataSet to XML_WRITE_SINGLE, and both call XML_WRITE_NULL when there is nothing to show.
Imports FenvaTro.ClsBusiness3
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes one overall percentage, RESULT over TARGET, for the year chosen in cbo1 and sets
    ''' the report title; str1 chooses which pair of columns and which SUB_RPT are summed.
    ''' </summary>
    Private Sub kpi_9(ByVal str1 As String)
        Dim dateGrid As Date
        Dim DXML As Data.DataSet
        Dim sqlbudget, TMPDate As String
        Dim TARGET1, RESULT1 As Integer
        Dim percentValue, full_target As Double

        TARGET1 = 0
        RESULT1 = 0
        percentValue = 0
        DXML = New Data.DataSet
        ' The year is escaped with MySqlHelper.EscapeString before it is placed inside the quoted
        ' GYEAR literal in each WHERE clause below.
        Dim gYear As String = MySqlHelper.EscapeString(Convert.ToString(cbo1.SelectedValue))
        ' Codes 1, 3 and 5 sum one column pair each from SUB_RPT 1: TARGET/RESULT1,
        ' RESULT2/RESULT3 and RESULT4/RESULT5. Codes 7, 9 and 11 add all three pairs together for
        ' SUB_RPT 2, 3 and 4. Any other code leaves DXML as the empty DataSet created above.
        If str1 = "1" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "' ")
        ElseIf str1 = "3" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS TARGET,SUM(RESULT3) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "'")
        ElseIf str1 = "5" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(RESULT4) AS TARGET,SUM(RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "'")
        ElseIf str1 = "7" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(TARGET+RESULT2+RESULT4) AS TARGET,SUM(RESULT1+RESULT3+RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '2' AND GYEAR = '" & gYear & "'")
        ElseIf str1 = "9" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(TARGET+RESULT2+RESULT4) AS TARGET,SUM(RESULT1+RESULT3+RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '3' AND GYEAR = '" & gYear & "'")
        ElseIf str1 = "11" Then
            DXML = Lc_Business3.SELECT_TABLE("SUM(TARGET+RESULT2+RESULT4) AS TARGET,SUM(RESULT1+RESULT3+RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '4' AND GYEAR = '" & gYear & "'")
        End If

        ' Item returns Object, so the sums are converted to Integer implicitly here.
        If DXML.Tables(0).Rows.Count > 0 Then
            TARGET1 = DXML.Tables(0).Rows(0).Item("TARGET")
            RESULT1 = DXML.Tables(0).Rows(0).Item("RESULT")
        End If
        TMPDate = DXML.Tables(0).Rows(0).Item("D_UPDATE")
        ' Adds 543 to the first four digits of D_UPDATE and appends the next ten characters, then
        ' parses the result as yyyyMMddHHmmss in the current culture. For example,
        ' "20240115093000" becomes "25670115093000". D_UPDATE must therefore have at least 14
        ' characters.
        dateGrid = Date.ParseExact(CDbl(TMPDate.ToString.Substring(0, 4)) + 543 & TMPDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        ' The formatted timestamp is appended to every title below, after an HTML line break.
        sqlbudget = "<br>(ประมวลผลครั้งล่าสุดเมือ " & dateGrid.ToString("d MMM yyyy HH:mm:ss") & ")"
        If str1 = "1" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 30-59 ปี <br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        ElseIf str1 = "3" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 60 ปี ขึ้นไป <br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        ElseIf str1 = "5" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 30 ปี ขึ้นไป<br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        ElseIf str1 = "7" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยเบาหวาน<br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        ElseIf str1 = "9" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยความดันโลหิตสูง<br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        ElseIf str1 = "11" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยเบาหวานและความดันโลหิตสูง<br>ปีงบประมาณ " & cbo1.SelectedValue & sqlbudget
        End If

        ' A zero target skips the division and shows the null output instead. For example, RESULT
        ' 150 and TARGET 200 give 75, which is rounded to two decimals through ToString("0.00")
        ' before it reaches the gauge.
        If TARGET1 > 0 Then
            percentValue = ((RESULT1 * 100) / TARGET1)
            full_target = CDbl(percentValue.ToString("0.00"))
            ' The rounded percentage goes to XML_WRITE_GAUGE together with the fixed arguments 50
            ' and 75.
            XML_WRITE_GAUGE(full_target, 50, 75)
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    ''' <summary>
    ''' Per-service-unit breakdown for the even codes. It runs one grouped query, sets
    ''' tmpReportName, builds an HTML table in tmpHospName with one row per HOSPCODE plus a totals
    ''' row, and then writes the DataSet out.
    ''' </summary>
    Private Sub kpi_9_1(ByVal str1 As String)
        Dim DXML As Data.DataSet
        Dim sSQL, dateFull As String
        ' Running totals over all rows. They feed the totals row and its three percentages.
        Dim alltarget, allresult1, allmonth6_1, allmonth6_2 As Integer
        Dim percent, percent1, percent2 As Double
        alltarget = 0
        allresult1 = 0
        allmonth6_1 = 0
        allmonth6_2 = 0
        percent = 0
        percent1 = 0
        percent2 = 0
        DXML = New Data.DataSet
        Dim HOSPNAME, PERCENT0, PERCENT0_1, PERCENT0_2, COLORNO, TARGET, RESULT1, MONTH6_1, MONTH6_2 As String
        Dim IntS As Integer
        Dim dateGrid As Date
        Dim bg As String
        Dim gYear As String = MySqlHelper.EscapeString(Convert.ToString(cbo1.SelectedValue))
        ' Each query returns LABEL (HOSPCODE) and TARGET, plus three counts, MONTH6_1, MONTH6_2
        ' and RESULT, with the percentages VALUE1, VALUE2 and VALUE already formatted by MySQL
        ' FORMAT. Codes 8, 10 and 12 add up the three column groups and wrap each percentage in
        ' IFNULL, so a division that yields NULL shows as 0.00.
        If str1 = "2" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE,FORMAT((RESULT6)*100/TARGET,2) AS VALUE1,FORMAT((RESULT1-RESULT6)*100/TARGET,2) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT5 AS MONTH6_1,RESULT1 - RESULT6 AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE   ")
        ElseIf str1 = "4" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT3)*100/RESULT2,2) AS VALUE,FORMAT((RESULT7)*100/TARGET,2) AS VALUE1,FORMAT((RESULT3-RESULT7)*100/TARGET,2) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT3 AS RESULT,RESULT2 AS TARGET,RESULT7 AS MONTH6_1,RESULT3 - RESULT7 AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "6" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT5)*100/RESULT4,2) AS VALUE,FORMAT((RESULT8)*100/TARGET,2) AS VALUE1,FORMAT((RESULT5-RESULT8)*100/TARGET,2) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT5 AS RESULT,RESULT4 AS TARGET,RESULT8 AS MONTH6_1,RESULT5 - RESULT8 AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '1' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "8" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/(TARGET+RESULT2+RESULT4),2),0.00) AS VALUE,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/TARGET,2),0.00) AS VALUE1,IFNULL(FORMAT(((RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8))*100/TARGET,2),0.00) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1+RESULT3+RESULT5 AS RESULT,TARGET+RESULT2+RESULT4 AS TARGET,(RESULT6+RESULT7+RESULT8) AS MONTH6_1,(RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8) AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '2' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "10" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/(TARGET+RESULT2+RESULT4),2),0.00) AS VALUE,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/TARGET,2),0.00) AS VALUE1,IFNULL(FORMAT(((RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8))*100/TARGET,2),0.00) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1+RESULT3+RESULT5 AS RESULT,TARGET+RESULT2+RESULT4 AS TARGET,(RESULT6+RESULT7+RESULT8) AS MONTH6_1,(RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8) AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '3' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "12" Then
            DXML = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/(TARGET+RESULT2+RESULT4),2),0.00) AS VALUE,IFNULL(FORMAT((RESULT1+RESULT3+RESULT5)*100/TARGET,2),0.00) AS VALUE1,IFNULL(FORMAT(((RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8))*100/TARGET,2),0.00) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1+RESULT3+RESULT5 AS RESULT,TARGET+RESULT2+RESULT4 AS TARGET,(RESULT6+RESULT7+RESULT8) AS MONTH6_1,(RESULT1+RESULT3+RESULT5)-(RESULT6+RESULT7+RESULT8) AS MONTH6_2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '37' AND SUB_RPT = '4' AND GYEAR = '" & gYear & "' GROUP BY HOSPCODE  ")
        End If

        ' tmpReportName and tmpHospName are assigned only inside this branch; when no rows come
        ' back, neither is changed here.
        If DXML.Tables(0).Rows.Count > 0 Then
            dateFull = DXML.Tables(0).Rows(0).Item("D_UPDATE")
            ' Same date conversion as in kpi_9: 543 is added to the year digits and the string is
            ' parsed as yyyyMMddHHmmss.
            dateGrid = Date.ParseExact(CDbl(dateFull.ToString.Substring(0, 4)) + 543 & dateFull.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

            bg = "<br>(ประมวลผลครั้งล่าสุดเมือ " & dateGrid.ToString("d MMM yyyy HH:mm:ss") & ")"
            If str1 = "2" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 30-59 ปี แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 60 ปี ขึ้นไป แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า 30 ปี ขึ้นไป แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            ElseIf str1 = "8" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยเบาหวาน แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            ElseIf str1 = "10" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยความดันโลหิตสูง แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            ElseIf str1 = "12" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองภาวะซึมเศร้า ในผู้ป่วยเบาหวานและความดันโลหิตสูง แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & bg
            End If
            ' Each row calls Lc_Business.SELECT_NAME_HOSPITAL, so the number of name lookups
            ' equals the number of service units returned.
            For IntS = 0 To DXML.Tables(0).Rows.Count - 1
                HOSPNAME = DXML.Tables(0).Rows(IntS).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DXML.Tables(0).Rows(IntS).Item("LABEL"))
                ' The percentage columns are kept as the strings MySQL formatted and are printed
                ' as they are. The count columns are converted with CInt for display and for the
                ' totals.
                PERCENT0 = DXML.Tables(0).Rows(IntS).Item("VALUE")
                TARGET = DXML.Tables(0).Rows(IntS).Item("TARGET")
                PERCENT0_1 = DXML.Tables(0).Rows(IntS).Item("VALUE1")
                PERCENT0_2 = DXML.Tables(0).Rows(IntS).Item("VALUE2")

                RESULT1 = DXML.Tables(0).Rows(IntS).Item("RESULT")
                MONTH6_1 = DXML.Tables(0).Rows(IntS).Item("MONTH6_1")
                MONTH6_2 = DXML.Tables(0).Rows(IntS).Item("MONTH6_2")
                COLORNO = ""
                ' Odd row indexes get a coloured background, so rows 1, 3, 5 are shaded and rows
                ' 0, 2, 4 are not.
                If Not (IntS Mod 2) = 0 Then
                    COLORNO = " bgcolor ='#99CCFF' "
                Else
                    COLORNO = ""
                End If
                ' The first row also starts the table and writes the header row, whose columns
                ' follow the cell order used for every data row: unit, target, first half count
                ' and percent, second half count and percent, total and percent.
                If IntS = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & "<tr bgcolor='#CCCCCC'>" & "<td align='center'>หน่วยบริการ</td>" & "<td align='center'>เป้าหมาย</td>" & "<td align='center'>ดำเนินการ<br>6 เดือนแรก</td>" & "<td align='center'>ร้อยละ</td>" & "<td align='center'>ดำเนินการ<br>6 เดือนหลัง</td>" & "<td align='center'>ร้อยละ</td>" & "<td align='center'>รวม</td>" & "<td align='center'>ร้อยละ</td>" & "</tr>" & _
                                   "<td align='left'>" & HOSPNAME & " </td>" & _
                                   "<td align='right'>" & CInt(TARGET).ToString("#,##0") & "</td>" & _
                                   "<td align='right'>" & CInt(MONTH6_1).ToString("#,##0") & "</td>" & _
                                   "<td align='center'>" & PERCENT0_1 & "</td>" & _
                                   "<td align='right'>" & CInt(MONTH6_2).ToString("#,##0") & "</td>" & _
                                   "<td align='center'>" & PERCENT0_2 & "</td>" & _
                                    "<td align='right'>" & CInt(RESULT1).ToString("#,##0") & "</td>" & _
                                    "<td align='center'>" & PERCENT0 & "</td>" & _
                                    "</tr>"

                Else
                    ' Every later row is appended to the string already held in tmpHospName.
                    tmpHospName = tmpHospName & "<tr" & COLORNO & ">" & _
                                   "<td align='left'>" & HOSPNAME & " </td>" & _
                                   "<td align='right'>" & CInt(TARGET).ToString("#,##0") & "</td>" & _
                                   "<td align='right'>" & CInt(MONTH6_1).ToString("#,##0") & "</td>" & _
                                   "<td align='center'>" & PERCENT0_1 & "</td>" & _
                                   "<td align='right'>" & CInt(MONTH6_2).ToString("#,##0") & "</td>" & _
                                   "<td align='center'>" & PERCENT0_2 & "</td>" & _
                                   "<td align='right'>" & CInt(RESULT1).ToString("#,##0") & "</td>" & _
                                   "<td align='center'>" & PERCENT0 & "</td>" & _
                                   "</tr>"
                End If
                ' Totals are accumulated from the CInt values of each row. They must be summed
                ' here because the totals row below uses them, not the per-row percentages.
                alltarget = alltarget + CInt(TARGET)
                allmonth6_1 = allmonth6_1 + CInt(MONTH6_1)
                allmonth6_2 = allmonth6_2 + CInt(MONTH6_2)
                allresult1 = allresult1 + CInt(RESULT1)

            Next
            ' Totals percentages are recomputed from the summed counts rather than averaged from
            ' the rows. For example, target 400 and first-half count 130 give 32.50.
            percent = ((allmonth6_1 * 100) / alltarget)
            percent = CDbl(percent.ToString("0.00"))
            percent1 = ((allmonth6_2 * 100) / alltarget)
            percent1 = CDbl(percent1.ToString("0.00"))
            percent2 = ((allresult1 * 100) / alltarget)
            percent2 = CDbl(percent2.ToString("0.00"))

            ' The grey totals row closes the rows built in the loop, with counts shown using
            ' thousands separators and percentages with two decimals.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                                                              "<td align='right'>รวม</td>" & _
                                                              "<td align='right'>" & alltarget.ToString("#,##0") & "</td>" & _
                                                              "<td align='right'>" & allmonth6_1.ToString("#,##0") & "</td>" & _
                                                              "<td align='center'>" & percent.ToString("0.00") & "</td>" & _
                                                              "<td align='right'>" & allmonth6_2.ToString("#,##0") & "</td>" & _
                                                              "<td align='center'>" & percent1.ToString("0.00") & "</td>" & _
                                                              "<td align='right'>" & allresult1.ToString("#,##0") & "</td>" & _
                                                              "<td align='center'>" & percent2.ToString("0.00") & "</td>" & _
                                                              "</tr>"
        End If

        ' The whole grouped DataSet is handed to XML_WRITE_SINGLE whenever it has rows; otherwise
        ' the null output is written.
        If DXML.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DXML)
        Else
            XML_WRITE_NULL()
        End If

    End Sub

End Class
