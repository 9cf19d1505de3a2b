' Shows one child-health indicator as a percentage gauge for the fiscal year chosen in cbo1.
' kpi_34 maps its code str1 ("1" to "13") to a query over r_report_mis joined to l_reports_pro,
' filtered by report number, sub-report and year. From the result it reads the summed target, the
' summed result and the last processing stamp. It uses these to set the shared tmpReportName
' heading and to pass a percentage to XML_WRITE_GAUGE, or it calls XML_WRITE_NULL when there is no
' positive target. cbo1 must hold a year before the call, since its value goes straight into both
' the query text and the heading.
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Private Sub kpi_34(ByVal str1 As String)
        Dim target As Integer = 0
        Dim result As Integer = 0
        Dim P_update As String, str2 As String

        Dim d_update As DateTime
        Dim pp As Double = 0
        Dim good As Double
        Dim DS As New DataSet
        ' Only the values "1" to "13" assign a query result to DS. Each branch sums TARGET and one
        ' result column and groups by GYEAR, so at most one row per year comes back.
        If str1 = "1" Then
            ' Codes 1 to 6 and 10 all read RESULT4 from report 45 and differ only in SUB_RPT.
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR  ")
        ElseIf str1 = "2" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '4' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "3" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '10' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "4" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR  ")
        ElseIf str1 = "5" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '5' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "6" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                           , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                           , " WHERE RPT_NO = '45' AND SUB_RPT = '11' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "7" Then
            ' Codes 7, 8, 9 and 11 sum RESULT5 instead. Code 8 shares SUB_RPT '5' with code 5 but
            ' totals the other result column.
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT5) AS RESULT,D_UPDATE" _
                          , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                          , " WHERE RPT_NO = '45' AND SUB_RPT = '3' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR  ")
        ElseIf str1 = "8" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT5) AS RESULT,D_UPDATE" _
                          , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                          , " WHERE RPT_NO = '45' AND SUB_RPT = '5' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "9" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT5) AS RESULT,D_UPDATE" _
                          , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                          , " WHERE RPT_NO = '45' AND SUB_RPT = '12' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "10" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT4) AS RESULT,D_UPDATE" _
                          , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                          , " WHERE RPT_NO = '45' AND SUB_RPT = '8' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "11" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT5) AS RESULT,D_UPDATE" _
                          , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                          , " WHERE RPT_NO = '45' AND SUB_RPT = '9' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "12" Then
            ' Codes 12 and 13 switch to reports 46 and 47 with sub-report 1, and sum RESULT2.
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT2) AS RESULT,D_UPDATE" _
                       , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                       , " WHERE RPT_NO = '46' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        ElseIf str1 = "13" Then
            DS = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT2) AS RESULT,D_UPDATE" _
                      , "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)" _
                      , " WHERE RPT_NO = '47' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY GYEAR   ")
        End If
        ' With no row for the year, target stays 0 and tmpReportName keeps whatever text it held
        ' before, so control reaches XML_WRITE_NULL.
        If DS.Tables(0).Rows.Count > 0 Then
            target = DS.Tables(0).Rows(0)("TARGET")
            result = DS.Tables(0).Rows(0)("RESULT")
            ' D_UPDATE is read as a stamp of at least 14 characters in yyyyMMddHHmmss order; the
            ' Substring calls below throw on anything shorter.
            P_update = DS.Tables(0).Rows(0)("D_UPDATE")
            str2 = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            ' The first four characters are taken as the year and 543 is added, then the remaining
            ' ten characters are appended. For example, 20240115083000 becomes 25670115083000,
            ' which is parsed under the current culture's calendar.
            d_update = DateTime.ParseExact(CDbl(P_update.ToString.Substring(0, 4)) + 543 & P_update.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            ' The parsed time is written out with the current culture as day, abbreviated month,
            ' year and time, which closes the bracket opened in str2.
            str2 = str2 & d_update.ToString("d MMM yyyy HH:mm:ss") & ")"
            ' Each code gets a Thai heading that names the age group and the measure, followed by
            ' the fiscal year and the processing stamp. The heading text carries <br> line breaks.
            If str1 = "1" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีน้ำหนักตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "2" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีน้ำหนักตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "3" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีน้ำหนักตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีส่วนสูงตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "5" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีส่วนสูงตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีส่วนสูงตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "7" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีรูปร่างสมส่วน<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "8" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีรูปร่างสมส่วน<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "9" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีรูปร่างสมส่วน<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "10" Then
                tmpReportName = "ร้อยละเด็ก 6-14 ปี ที่มีส่วนสูงตามเกณฑ์<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "11" Then
                tmpReportName = "ร้อยละเด็ก 6-14 ปี ที่มีรูปร่างสมส่วน<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "12" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีพัฒนาการสมวัย<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            ElseIf str1 = "13" Then
                tmpReportName = "ร้อยละเด็ก 0-6 เดือน ที่กินนมแม่<br> ปีงบประมาณ " & cbo1.SelectedValue & str2
            End If
        End If
        ' A zero target skips the division, so no percentage is produced from a zero denominator
        ' and the empty gauge is written instead.
        If target > 0 Then
            ' Integer operands with / give a Double. For example, result 2 and target 3 yield
            ' 66.666...
            good = result * 100 / target
            ' Formatting to two decimals and converting the string back to Double rounds the
            ' value, so 66.666... becomes 66.67.
            pp = good.ToString("0.00")
            ' The rounded percentage goes to XML_WRITE_GAUGE, with the fixed values 50 and 75 as
            ' its other two arguments.
            XML_WRITE_GAUGE(pp, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
End Class
