' Computes the percentages for report number 40, sub-report 1, for the year chosen in cbo1, in two
' forms. kpi_20 sums one target/result column pair across all rows and sends a single percentage
' to a gauge writer. kpi_20_1 reads the same table grouped by HOSPCODE and lists each code with
' its counts and percentages. kpi_20 handles codes "1", "3" and "5", and kpi_20_1 handles "2", "4"
' and "6". Both set the form-level tmpReportName to a title plus the last-processed time taken
' from D_UPDATE. kpi_20_1 also builds an HTML table in tmpHospName before passing the data set to
' XML_WRITE_SINGLE.
Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Produces one overall percentage for the chosen code. It runs a single aggregate query, turns
    ''' D_UPDATE into a readable timestamp for the title, and then writes either a gauge or an empty
    ''' result.
    ''' </summary>
    Private Sub kpi_20(ByVal str1 As String)
        Dim DT, DT_DATE, STR_DATE As String
        Dim tmpStr As DateTime
        Dim NUM_TARGET As Integer = 0
        Dim NUM_RESULT As Integer = 0
        Dim percent As Double = 0
        Dim tmpPercent As Double
        Dim dsKPI20 As New DataSet
        ' Each code sums a different pair of columns. Code "1" reads RESULT8/RESULT9, code "3"
        ' adds RESULT2+RESULT4 against RESULT3+RESULT5, and code "5" reads RESULT4/RESULT5. The
        ' query is not grouped, so it returns a single totals row.
        If str1 = "1" Then
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT8) AS TARGET,SUM(RESULT9) AS RESULT,DATE_START,DATE_END,D_UPDATE", _
                                                "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "'")
        ElseIf str1 = "3" Then
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2+RESULT4) AS TARGET,SUM(RESULT3+RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", _
                                                 "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                 " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "' ")
        ElseIf str1 = "5" Then
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT4) AS TARGET,SUM(RESULT5) AS RESULT,DATE_START,DATE_END,D_UPDATE", _
                                                 "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                 " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "' ")
        End If

        ' If there are no rows, NUM_TARGET stays 0, and the check further down then routes to
        ' XML_WRITE_NULL.
        If dsKPI20.Tables(0).Rows.Count > 0 Then
            NUM_TARGET = dsKPI20.Tables(0).Rows(0).Item("TARGET")
            NUM_RESULT = dsKPI20.Tables(0).Rows(0).Item("RESULT")
        End If
        DT_DATE = dsKPI20.Tables(0).Rows(0).Item("D_UPDATE")
        DT = "<br>(ประมวลผลครั้งล่าสุดเมือ "

        ' D_UPDATE is expected to be a 14-character yyyyMMddHHmmss string. Its first four digits
        ' get 543 added, and the remaining ten characters are appended unchanged. For example,
        ' "20230115083000" becomes "25660115083000". That string is parsed with the current
        ' culture, so the resulting date depends on that culture's calendar.
        tmpStr = DateTime.ParseExact((CDbl(DT_DATE.ToString.Substring(0, 4)) + 543) & DT_DATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        STR_DATE = DT & tmpStr.ToString("d MMM yyyy HH:mm:ss") & ")"

        ' The title differs only by the age figure in its text. Each title ends with the fiscal
        ' year from cbo1 and the timestamp built above.
        If str1 = "1" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 15 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE
        ElseIf str1 = "3" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 35 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE

        ElseIf str1 = "5" Then
            tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 60 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE
        End If

        If NUM_TARGET > 0 Then
            ' Rounding is done by formatting to "0.00" and assigning the string back to a Double.
            ' For example, RESULT 37 and TARGET 120 give 30.8333…, which becomes "30.83" and then
            ' 30.83.
            tmpPercent = NUM_RESULT * 100 / NUM_TARGET
            percent = tmpPercent.ToString("0.00")

            ' The rounded percentage goes to the gauge writer together with the fixed values 50
            ' and 75.
            XML_WRITE_GAUGE(percent, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Produces a per-hospital breakdown for the chosen code. For each row it splits RESULT into
    ''' MONTH6_1 and MONTH6_2 with their percentages of TARGET, builds a striped HTML table with a
    ''' totals row, and passes the whole data set to XML_WRITE_SINGLE.
    ''' </summary>
    Private Sub kpi_20_1(ByVal str1 As String)
        Dim dsKPI20 As New DataSet
        Dim sum_NUM_TARGET As Integer = 0
        Dim sum_MONTH6_1 As Integer = 0
        Dim sum_MONTH6_2 As Integer = 0
        Dim sum_RESULT As Integer = 0

        Dim sum_percent_MONTH6_1 As Double = 0
        Dim sum_percent_MONTH6_2 As Double = 0
        Dim sum_percent_RESULT As Double = 0

        ' In every branch, VALUE, VALUE1 and VALUE2 are percentages of TARGET computed and rounded
        ' to two decimals in the query. MONTH6_2 is RESULT minus MONTH6_1, so within a row the two
        ' parts always add up to RESULT.
        If str1 = "2" Then
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT9)*100/RESULT8,2) AS VALUE," & _
                                                             "FORMAT((RESULT10)*100/RESULT8,2) AS VALUE1," & _
                                                             "FORMAT((RESULT9 - RESULT10)*100/RESULT8,2) AS VALUE2," & _
                                                             "DATE_START,DATE_END,D_UPDATE,RESULT9 AS RESULT,RESULT8 AS TARGET,RESULT10 AS MONTH6_1,RESULT9 - RESULT10 AS MONTH6_2", _
                                                             "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                             " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")

        ElseIf str1 = "4" Then
            ' Code "4" combines two column pairs. TARGET is RESULT2+RESULT4, RESULT is
            ' RESULT3+RESULT5, and MONTH6_1 is RESULT11+RESULT12.
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT3+RESULT5)*100/(RESULT2+RESULT4),2) AS VALUE," & _
                                                             "FORMAT((RESULT11+RESULT12)*100/(RESULT2+RESULT4),2) AS VALUE1," & _
                                                             "FORMAT(((RESULT3+RESULT5)-(RESULT11+RESULT12))*100/(RESULT2+RESULT4),2) AS VALUE2," & _
                                                             "DATE_START,DATE_END,D_UPDATE,RESULT3+RESULT5 AS RESULT,RESULT2+RESULT4 AS TARGET," & _
                                                             "(RESULT11+RESULT12) AS MONTH6_1,(RESULT3+RESULT5) - (RESULT11+RESULT12) AS MONTH6_2", _
                                                             "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                             " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")

        ElseIf str1 = "6" Then
            dsKPI20 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT5)*100/RESULT4,2) AS VALUE," & _
                                                             "FORMAT((RESULT12)*100/RESULT4,2) AS VALUE1," & _
                                                             "FORMAT((RESULT5 - RESULT12)*100/RESULT4,2) AS VALUE2," & _
                                                             "DATE_START,DATE_END,D_UPDATE,RESULT5 AS RESULT,RESULT4 AS TARGET,RESULT12 AS MONTH6_1,RESULT5-RESULT12 AS MONTH6_2", _
                                                             "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                                             " WHERE RPT_NO = '40' AND SUB_RPT = '1' AND GYEAR = '" & Me.cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        End If

        Dim DT As String
        Dim DT_DATE As String
        Dim STR_DATE As String
        Dim tmpStr As DateTime
        Dim tmpBgcolor, NUM_TARGET, NUM_RESULT, MONTH6_1, MONTH6_2, LABEL, VALUE1, VALUE2 As String
        ' The title and table are built only when rows exist. An empty result skips straight to
        ' XML_WRITE_NULL.
        If dsKPI20.Tables(0).Rows.Count > 0 Then
            DT_DATE = dsKPI20.Tables(0).Rows(0).Item("D_UPDATE")
            DT = "<br>(ประมวลผลครั้งล่าสุดเมือ "

            ' Uses the same +543 year shift and current-culture parse as in kpi_20.
            tmpStr = DateTime.ParseExact((CDbl(DT_DATE.ToString.Substring(0, 4)) + 543) & DT_DATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            STR_DATE = DT & tmpStr.ToString("d MMM yyyy HH:mm:ss") & ")"

            If str1 = "2" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 15 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 35 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE

            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละความครอบคลุมการคัดกรองเบาหวานและความดันฯ 60 ปี ขึ้นไป<br>ปีงบประมาณ " & Me.cbo1.SelectedValue & STR_DATE
            End If

            Dim i As Integer
            Dim str As String
            For i = 0 To dsKPI20.Tables(0).Rows.Count - 1

                ' The first cell shows the hospital code followed by the name that
                ' SELECT_NAME_HOSPITAL returns for that code.
                str = dsKPI20.Tables(0).Rows(i).Item("LABEL") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dsKPI20.Tables(0).Rows(i).Item("LABEL"))
                ' LABEL holds the row's VALUE percentage, which appears in the table's last
                ' column. Counts are read into strings and converted with CInt when formatted and
                ' summed.
                LABEL = dsKPI20.Tables(0).Rows(i).Item("VALUE")
                NUM_TARGET = dsKPI20.Tables(0).Rows(i).Item("TARGET")

                VALUE1 = dsKPI20.Tables(0).Rows(i).Item("VALUE1")
                VALUE2 = dsKPI20.Tables(0).Rows(i).Item("VALUE2")

                NUM_RESULT = dsKPI20.Tables(0).Rows(i).Item("RESULT")
                MONTH6_1 = dsKPI20.Tables(0).Rows(i).Item("MONTH6_1")
                MONTH6_2 = dsKPI20.Tables(0).Rows(i).Item("MONTH6_2")

                tmpBgcolor = ""
                ' Odd-indexed rows (1, 3, 5, …) get a light-blue background, which stripes the
                ' table.
                If i Mod 2 <> 0 Then
                    tmpBgcolor = " bgcolor ='#99CCFF' "

                Else
                    tmpBgcolor = ""
                End If

                ' The first row starts tmpHospName fresh with the header row, so content left over
                ' from an earlier call is replaced. Later rows are appended to it.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td>" & _
                                  "<td align='center'>เป้าหมาย</td>" & _
                                  "<td align='center'>ดำเนินการ<br>6 เดือนแรก</td>" & _
                                  "<td align='center'>ร้อยละ</td>" & _
                                  "<td align='center'>ดำเนินการ<br>6 เดือนหลัง</td>" & _
                                  "<td align='center'>ร้อยละ</td>" & _
                                  "<td align='center'>รวม</td>" & _
                                  "<td align='center'>ร้อยละ</td></tr>" & _
                                  "<td align='left'>" & str & " </td>" & _
                                  "<td align='right'>" & CInt(NUM_TARGET).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(MONTH6_1).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & VALUE1 & "</td>" & _
                                  "<td align='right'>" & CInt(MONTH6_2).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & VALUE2 & "</td>" & _
                                  "<td align='right'>" & CInt(NUM_RESULT).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & LABEL & "</td></tr>"

                Else
                    tmpHospName = tmpHospName & "<tr" & tmpBgcolor & "><td align='left'>" & str & " </td>" & _
                                                "<td align='right'>" & CInt(NUM_TARGET).ToString("#,##0") & "</td>" & _
                                                 "<td align='right'>" & CInt(MONTH6_1).ToString("#,##0") & "</td>" & _
                                                  "<td align='center'>" & VALUE1 & "</td>" & _
                                                 "<td align='right'>" & CInt(MONTH6_2).ToString("#,##0") & "</td>" & _
                                                  "<td align='center'>" & VALUE2 & "</td>" & _
                                                 "<td align='right'>" & CInt(NUM_RESULT).ToString("#,##0") & "</td>" & _
                                                "<td align='center'>" & LABEL & "</td></tr>"
                End If


                ' Running totals feed the summary row. The sums are Integer, and each string is
                ' converted with CInt.
                sum_NUM_TARGET = sum_NUM_TARGET + CInt(NUM_TARGET)
                sum_MONTH6_1 = sum_MONTH6_1 + CInt(MONTH6_1)
                sum_MONTH6_2 = sum_MONTH6_2 + CInt(MONTH6_2)
                sum_RESULT = sum_RESULT + CInt(NUM_RESULT)

            Next

            ' Total percentages are computed from the summed counts, not by averaging the row
            ' percentages. For example, targets 100 and 300 with results 50 and 60 give
            ' 110*100/400 = 27.50, not the mean of 50 and 20, which is 35. Each value is rounded
            ' through "0.00" the same way as in kpi_20.
            sum_percent_MONTH6_1 = (sum_MONTH6_1 * 100 / sum_NUM_TARGET).ToString("0.00")

            sum_percent_MONTH6_2 = (sum_MONTH6_2 * 100 / sum_NUM_TARGET).ToString("0.00")

            sum_percent_RESULT = (sum_RESULT * 100 / sum_NUM_TARGET).ToString("0.00")

            ' Closes the table with a grey totals row that uses the same column order as the data
            ' rows.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td" & _
                                                ">" & "<td align='right'>" & sum_NUM_TARGET.ToString("#,##0") & "</td>" & _
                                                "<td align='right'>" & sum_MONTH6_1.ToString("#,##0") & "</td>" & _
                                              "<td align='center'>" & sum_percent_MONTH6_1.ToString("0.00") & "</td>" & _
                                              "<td align='right'>" & sum_MONTH6_2.ToString("#,##0") & "</td>" & _
                                              "<td align='center'>" & sum_percent_MONTH6_2.ToString("0.00") & "</td>" & _
                                             "<td align='right'>" & sum_RESULT.ToString("#,##0") & "</td>" & _
                                             "<td align='center'>" & sum_percent_RESULT.ToString("0.00") & "</td></tr>"

        End If

        ' Passes the whole grouped data set, including the LABEL and VALUE columns, to
        ' XML_WRITE_SINGLE. When there are no rows it writes the empty result instead.
        If dsKPI20.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dsKPI20)
        Else
            XML_WRITE_NULL()
        End If


    End Sub
End Class
