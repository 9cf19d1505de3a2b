' Builds three KPI reports for the fiscal year chosen in cbo1: two screening reports and one
' primary/secondary visit-share report. Each method reads one sub-report from r_report_mis, with
' one row per HOSPCODE. It turns the rows into an HTML table in tmpHospName, with a per-hospital
' row for each result and a grey total row at the end. It sets a title plus last-processed
' timestamp in tmpReportName, then hands the DataSet to XML_WRITE_SINGLE, or calls XML_WRITE_NULL
' when the query returns nothing. The two strings are not declared in these methods, so they keep
' their values after the method returns.
Imports Microsoft.Win32
Imports ClsBusiness
Imports ClsBusiness2
Imports ClsBusiness3
Imports System
Imports System.Drawing.Image
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports System.Text.Encoding
Imports System.Data.SqlClient
Imports System.Web.HttpUtility
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the eight-column table for report 40, sub-report 5: hospital, TARGET, RESULT1,
    ''' RESULT2, RESULT2 as a percent of RESULT1, RESULT3, RESULT4, and RESULT4 as a percent of
    ''' RESULT3.
    ''' </summary>
    Private Sub kpi_20_7()
        Dim dt As New DataSet
        Dim sumPopLow As Integer = 0
        Dim sumPop1 As Integer = 0
        Dim sumPop2 As Integer = 0
        Dim sumPop As Integer = 0
        Dim sumExam As Integer = 0
        Dim sumPercentPopLow As Double = 0
        Dim sumPercentPop As Double = 0
        Dim tmpI As Integer
        Dim tmpDateUpdate, tmpReportDate, tmpColor, tmpName, tmpPopLow, tmpPop1, tmpPop2, tmpPop, tmpExam, tmpData2, tmpData4 As String
        Dim tmpPercent As Double

        ' The year is escaped before it goes inside the quoted literal: backslashes are doubled
        ' first, then single quotes. In MySQL, dividing by a zero RESULT3 or RESULT1 yields NULL,
        ' so IFNULL returns 0.00 in that case. FORMAT returns a string rounded to two places.
        dt = SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT4)*100/RESULT3,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3,RESULT4", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '40' AND SUB_RPT = '5' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY HOSPCODE  ")
        ' Everything that builds tmpHospName and tmpReportName runs only when at least one
        ' hospital row came back; otherwise both keep whatever they held before.
        If dt.Tables(0).Rows.Count > 0 Then
            tmpDateUpdate = dt.Tables(0).Rows(0)("D_UPDATE")
            ' D_UPDATE must hold at least 14 characters in yyyyMMddHHmmss order. The + binds
            ' before &, so 543 is added to the four-digit year and the remaining ten characters
            ' are appended. For example, 20240115093000 becomes 25670115093000, which is then
            ' parsed and shown as "d MMM yyyy HH:mm:ss" in the current culture.
            tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl((tmpDateUpdate.ToString).Substring(0, 4)) + 543 & (tmpDateUpdate.ToString).Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
            ' The timestamp comes from the first row only; other rows' D_UPDATE values are
            ' ignored.
            tmpReportName = "ผลการดำเนินงานคัดกรองเบาหวาน 35 ปี ขึ้นไป" & "<br>" & "ปีงบประมาณ " & cbo1.SelectedValue & "<br>" & " แผนภูมิแสดงร้อยละของประชากรที่มีระดับน้ำตาลสูงกว่า 100 mg% " & tmpReportDate

            For tmpI = 0 To dt.Tables(0).Rows.Count - 1
                ' The label is the code, " : ", then the name SELECT_NAME_HOSPITAL returns for
                ' that code.
                tmpName = dt.Tables(0).Rows(tmpI)("LABEL") & " : " & SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(tmpI)("LABEL"))
                tmpPopLow = dt.Tables(0).Rows(tmpI)("TARGET")
                tmpData2 = dt.Tables(0).Rows(tmpI)("VALUE")
                tmpData4 = dt.Tables(0).Rows(tmpI)("VALUE2")

                tmpPop1 = dt.Tables(0).Rows(tmpI)("RESULT1")
                tmpPop2 = dt.Tables(0).Rows(tmpI)("RESULT2")
                tmpPop = dt.Tables(0).Rows(tmpI)("RESULT3")
                tmpExam = dt.Tables(0).Rows(tmpI)("RESULT4")

                tmpColor = ""
                ' Rows at odd indexes get a light blue background, so the table is striped
                ' starting from the second hospital.
                If tmpI Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If

                ' The first pass starts a new table with its header row, which replaces any
                ' earlier content of tmpHospName. Later passes only append rows.
                If tmpI = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'>" & "<td align='center'>" & "หน่วยบริการ" & "</td>" & "<td align='center'>" & "เป้าหมาย" & "</td>" & "<td align='center'>" & "ดำเนินการ" & "</td>" & "<td align='center'>" & "มีประวัติญาติ" & "<br>" & "สายตรง" & "</td>" & "<td align='center'>" & "ร้อยละ" & "</td>" & "<td align='center'>" & "ตรวจน้ำตาล" & "</td>" & "<td align='center'>" & "ระดับน้ำตาล" & "<br>" & " 100 mg% ขึ้นไป" & "</td>" & "<td align='center'>" & "ร้อยละ" & "</td></tr>" & "<td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPopLow).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='right'>" & CInt(tmpPop).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpExam).ToString("#,##0") & "</td><td align='center'>" & tmpData2 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPopLow).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='right'>" & CInt(tmpPop).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpExam).ToString("#,##0") & "</td><td align='center'>" & tmpData2 & "</td></tr>"
                End If


                ' CInt converts the string copies back to integers for the totals; a value that is
                ' not numeric throws here.
                sumPopLow = sumPopLow + CInt(tmpPopLow)
                sumPop1 = sumPop1 + CInt(tmpPop1)
                sumPop2 = sumPop2 + CInt(tmpPop2)
                sumPop = sumPop + CInt(tmpPop)
                sumExam = sumExam + CInt(tmpExam)

            Next
            ' The totals are recomputed from the summed counts rather than by averaging the
            ' per-row percentages. For example, 37 * 100 / 200 gives 18.5, and the round trip
            ' through "0.00" keeps two decimals, so the cell shows 18.50.
            tmpPercent = (sumPop2 * 100 / sumPop1)
            sumPercentPopLow = CDbl(tmpPercent.ToString("0.00"))
            tmpPercent = (sumExam * 100 / sumPop)
            sumPercentPop = CDbl(tmpPercent.ToString("0.00"))
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td><td align='right'>" & sumPopLow.ToString("#,##0") & "</td><td align='right'>" & sumPop1.ToString("#,##0") & "</td><td align='right'>" & sumPop2.ToString("#,##0") & "</td><td align='center'>" & sumPercentPopLow.ToString("0.00") & "</td><td align='right'>" & sumPop.ToString("#,##0") & "</td><td align='right'>" & sumExam.ToString("#,##0") & "</td><td align='center'>" & sumPercentPop.ToString("0.00") & "</td></tr>"
        End If
        ' The DataSet goes to XML_WRITE_SINGLE unchanged, including the FORMAT-rounded VALUE and
        ' VALUE2 strings.
        If dt.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt)
        Else
            XML_WRITE_NULL()
        End If

    End Sub
    ''' <summary>
    ''' Same flow as kpi_20_7 for sub-report 6, with seven columns. Both percentages use RESULT1 as
    ''' the denominator: RESULT2 / RESULT1 and RESULT3 / RESULT1.
    ''' </summary>
    Private Sub kpi_20_6()
        Dim dt As New DataSet
        Dim sumPopLow As Integer = 0
        Dim sumPop1 As Integer = 0
        Dim sumPop2 As Integer = 0
        Dim sumPop As Integer = 0
        Dim sumPercentPopLow As Double = 0
        Dim sumPercentPop As Double = 0
        Dim tmpI As Integer
        Dim tmpDateUpdate, tmpReportDate, tmpColor, tmpName, tmpPopLow, tmpPop1, tmpPop2, tmpPop, tmpData2, tmpData4 As String
        Dim tmpPercent As Double

        ' There is no RESULT4 here. VALUE is RESULT3 * 100 / RESULT1, and IFNULL again turns a
        ' zero-denominator NULL into 0.00.
        dt = SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT3)*100/RESULT1,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE2,D_UPDATE,TARGET,RESULT1,RESULT2,RESULT3", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '40' AND SUB_RPT = '6' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY HOSPCODE  ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmpDateUpdate = dt.Tables(0).Rows(0)("D_UPDATE")
            ' Same year shift as in kpi_20_7, so D_UPDATE needs the same 14-character layout.
            tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl((tmpDateUpdate.ToString).Substring(0, 4)) + 543 & (tmpDateUpdate.ToString).Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "ผลการดำเนินงานคัดกรองความดัน 35 ปี ขึ้นไป" & "<br>" & "ปีงบประมาณ " & cbo1.SelectedValue & "<br>" & " แผนภูมิแสดงร้อยละของประชากรที่มีความดัน SBP 120 mmHg ขึ้นไป และ/หรือ ความดัน DBP 80 mmHg ขึ้นไป " & tmpReportDate

            For tmpI = 0 To dt.Tables(0).Rows.Count - 1
                tmpName = dt.Tables(0).Rows(tmpI)("LABEL") & " : " & SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(tmpI)("LABEL"))
                tmpPopLow = dt.Tables(0).Rows(tmpI)("TARGET")
                tmpData2 = dt.Tables(0).Rows(tmpI)("VALUE")
                tmpData4 = dt.Tables(0).Rows(tmpI)("VALUE2")

                tmpPop1 = dt.Tables(0).Rows(tmpI)("RESULT1")
                tmpPop2 = dt.Tables(0).Rows(tmpI)("RESULT2")
                tmpPop = dt.Tables(0).Rows(tmpI)("RESULT3")

                tmpColor = ""
                If tmpI Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If

                ' The header's two percent columns follow RESULT2 and RESULT3, matching the order
                ' of tmpData4 then tmpData2 in each data row.
                If tmpI = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'>" & "<td align='center'>" & "หน่วยบริการ" & "</td>" & "<td align='center'>" & "เป้าหมาย" & "</td>" & "<td align='center'>" & "ดำเนินการ" & "</td>" & "<td align='center'>" & "มีประวัติญาติ" & "<br>" & "สายตรง" & "</td>" & "<td align='center'>" & "ร้อยละ" & "</td>" & "<td align='center'>" & "ความดัน SBP 120 mmHg ขึ้นไป" & "<br>" & "และ/หรือ ความดัน DBP 80 mmHg ขึ้นไป" & "</td>" & "<td align='center'>" & "ร้อยละ" & "</td></tr>" & "<td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPopLow).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='right'>" & CInt(tmpPop).ToString("#,##0") & "</td><td align='center'>" & tmpData2 & "</td></tr>"

                Else
                    tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPopLow).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='right'>" & CInt(tmpPop).ToString("#,##0") & "</td><td align='center'>" & tmpData2 & "</td></tr>"
                End If

                sumPopLow = sumPopLow + CInt(tmpPopLow)
                sumPop1 = sumPop1 + CInt(tmpPop1)
                sumPop2 = sumPop2 + CInt(tmpPop2)
                sumPop = sumPop + CInt(tmpPop)

            Next
            ' Both total percentages divide by sumPop1, mirroring the per-row SQL. For example,
            ' 500 screened with 120 in the second count gives 24.00.
            tmpPercent = (sumPop2 * 100 / sumPop1)
            sumPercentPopLow = CDbl(tmpPercent.ToString("0.00"))
            tmpPercent = (sumPop * 100 / sumPop1)
            sumPercentPop = CDbl(tmpPercent.ToString("0.00"))
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td><td align='right'>" & sumPopLow.ToString("#,##0") & "</td><td align='right'>" & sumPop1.ToString("#,##0") & "</td><td align='right'>" & sumPop2.ToString("#,##0") & "</td><td align='center'>" & sumPercentPopLow.ToString("0.00") & "</td><td align='right'>" & sumPop.ToString("#,##0") & "</td><td align='center'>" & sumPercentPop.ToString("0.00") & "</td></tr>"
        End If
        ' The outcome depends only on the row count, so an empty year still writes through
        ' XML_WRITE_NULL.
        If dt.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt)
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    ''' <summary>
    ''' Reports visit counts for report 58, sub-report 1, as two shares of the combined total rather
    ''' than percentages. Each row shows RESULT1, RESULT2, and then RESULT2's share before
    ''' RESULT1's.
    ''' </summary>
    Private Sub ontop()
        Dim dt As New DataSet
        Dim sumPop1 As Integer = 0
        Dim sumPop2 As Integer = 0
        Dim sumPercentPopLow As Double = 0
        Dim sumPercentPop As Double = 0
        Dim tmpI As Integer
        Dim tmpDateUpdate, tmpReportDate, tmpColor, tmpName, tmpPop1, tmpPop2, tmpData2, tmpData4 As String
        Dim tmpPercent As Double

        ' Rows whose RESULT2 is NULL or empty are excluded before grouping. VALUE and VALUE2 are
        ' fractions between 0 and 1 with no *100 and no IFNULL fallback. For example, RESULT1 300
        ' and RESULT2 100 give 0.75 and 0.25.
        dt = SELECT_TABLE("HOSPCODE AS LABEL,FORMAT(RESULT1/(RESULT2+RESULT1),2) AS VALUE,FORMAT(RESULT2/(RESULT2+RESULT1),2) AS VALUE2,RESULT1,RESULT2,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '58' AND SUB_RPT = '1' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") & "'   AND IFNULL(RESULT2,'') <> ''  GROUP BY HOSPCODE  ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmpDateUpdate = dt.Tables(0).Rows(0)("D_UPDATE")
            tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl((tmpDateUpdate.ToString).Substring(0, 4)) + 543 & (tmpDateUpdate.ToString).Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "รายงานสัดส่วนจำนวนครั้งการเข้ารับบริการในหน่วยบริการทุตยภูมิ และหน่วยบริการปฐมภูมิ สิทธิประกันสุขภาพถ้วนหน้า" & "<br>" & "ปีงบประมาณ " & cbo1.SelectedValue & tmpReportDate

            For tmpI = 0 To dt.Tables(0).Rows.Count - 1
                tmpName = dt.Tables(0).Rows(tmpI)("LABEL") & " : " & SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(tmpI)("LABEL"))

                ' tmpData2 holds RESULT1's share and tmpData4 holds RESULT2's share. The row
                ' strings below print tmpData4 first.
                tmpData2 = dt.Tables(0).Rows(tmpI)("VALUE")
                tmpData4 = dt.Tables(0).Rows(tmpI)("VALUE2")

                tmpPop1 = dt.Tables(0).Rows(tmpI)("RESULT1")
                tmpPop2 = dt.Tables(0).Rows(tmpI)("RESULT2")

                tmpColor = ""
                If tmpI Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If

                If tmpI = 0 Then
                    ' The header has five columns, so each data row appends exactly two counts and
                    ' two shares.
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'>" & "<td align='center'>" & "หน่วยบริการ" & "</td>" & "<td align='center'>" & "จำนวนครั้ง เข้ารับบริการที่ปฐมภูมิ" & "</td>" & "<td align='center'>" & "จำนวนครั้ง เข้ารับบริการที่ทุติยภูมิ" & "</td>" & "<td align='center'>" & "สัดส่วนการเข้ารับบริการทุติยภูมิ" & "</td>" & "<td align='center'>" & "สัดส่วนการเข้ารับบริการปฐมภูมิ" & "</td></tr>" & "<td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='center'>" & tmpData2 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpName & " </td><td align='right'>" & CInt(tmpPop1).ToString("#,##0") & "</td><td align='right'>" & CInt(tmpPop2).ToString("#,##0") & "</td><td align='center'>" & tmpData4 & "</td><td align='center'>" & tmpData2 & "</td></tr>"
                End If

                sumPop1 = sumPop1 + CInt(tmpPop1)
                sumPop2 = sumPop2 + CInt(tmpPop2)

            Next
            ' The total shares use the summed counts. For example, sums of 900 and 300 give 0.75
            ' for sumPercentPopLow and 0.25 for sumPercentPop.
            tmpPercent = (sumPop1 / (sumPop2 + sumPop1))
            sumPercentPopLow = CDbl(tmpPercent.ToString("0.00"))
            tmpPercent = (sumPop2 / (sumPop2 + sumPop1))
            sumPercentPop = CDbl(tmpPercent.ToString("0.00"))
            ' sumPercentPop is printed before sumPercentPopLow, so the total row keeps the same
            ' column order as the hospital rows.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td><td align='right'>" & sumPop1.ToString("#,##0") & "</td><td align='right'>" & sumPop2.ToString("#,##0") & "</td><td align='center'>" & sumPercentPop.ToString("0.00") & "</td><td align='center'>" & sumPercentPopLow.ToString("0.00") & "</td></tr>"
        End If

        ' As in the other reports, the raw DataSet goes to XML_WRITE_SINGLE when rows exist, or
        ' XML_WRITE_NULL is called otherwise.
        If dt.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

End Class
