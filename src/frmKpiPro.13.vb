' Builds three KPI reports for this form from summary tables read through
' ClsBusiness3.Lc_Business3.SELECT_TABLE, filtered by the year chosen in cbo1. Each method puts a
' title with the last processing time into tmpReportName. The per-unit methods also build an HTML
' table in tmpHospName, row by row. Neither is a local, so both keep their values after the call.
' Each method ends with one writer call: XML_WRITE_SINGLE with the result DataSet, XML_WRITE_GAUGE
' with one percentage, or XML_WRITE_NULL when nothing was found. The code adds 543 to the year of
' stored update stamps and subtracts 543 or 544 from the selected year, converting between the
' selected year's numbering and the years held in the data.
Imports System.Data.Odbc
Imports nDialog

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "KPI_card_2555_2558"

#Region "KPI_19_2 ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก แยกรายหน่วยบริการ"
    ''' <summary>
    ''' Produces the cervical-screening coverage table per service unit from precomputed rows of
    ''' report 49. str1 chooses sub-report 1, with one result column, or sub-report 2, which adds
    ''' two half-year columns. str1 must be "1" or "2": any other value leaves dt as an empty
    ''' DataSet with no table, and dt.Tables(0) then throws. GROUP BY HOSPCODE gives one row per
    ''' unit.
    ''' </summary>
    Private Sub kpi_19_2(ByVal str1 As String)
        Dim dt As New DataSet
        Dim i As Integer
        Dim tmpNameHosp, tmpColor, tmpEndDate, str2 As String
        Dim tmbHospName As Integer
        If str1 = "1" Then
            ' VALUE is the combined result as a percentage of TARGET, formatted to two decimals by
            ' MySQL FORMAT. For example, RESULT1 30 plus RESULT2 20 over TARGET 200 gives 25.00.
            dt = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1 + RESULT2)*100/TARGET,2) AS VALUE,DATE_START,DATE_END,D_UPDATE,RESULT1+RESULT2 AS RESULT,TARGET", _
                                                     "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '49'   AND SUB_RPT = '1'   AND  GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        ElseIf str1 = "2" Then
            ' Each percentage is wrapped in IFNULL so that a zero or null TARGET, which makes the
            ' MySQL division null, shows 0.00. With RESULT1+RESULT2 = 50, RESULT4+RESULT5 = 20 and
            ' TARGET 200, this yields VALUE 25.00, VALUE1 10.00 and VALUE2 15.00, and the count
            ' aliases RESULT 50, RESULT1 20 and RESULT2 70.
            dt = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT1 + RESULT2)*100/TARGET,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT4 + RESULT5)*100/TARGET,2),0.00) AS VALUE1,IFNULL(FORMAT(((RESULT1 + RESULT2)-(RESULT4 + RESULT5))*100/TARGET,2),0.00) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1+RESULT2 AS RESULT,RESULT4+RESULT5 AS RESULT1,(RESULT1+RESULT2) + (RESULT4+RESULT5) AS RESULT2,TARGET", _
                                                     "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '49'  AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")
        End If

        ' The processing time shown in the title is read from the first row only.
        If dt.Tables(0).Rows.Count > 0 Then
            Dim tmpDateStart, tmpDateEnd, tmpUpdate, tmpStr As String
            Dim tmpCOLUM1, tmpCOLUM2, tmpCOLUM3, tmpCOLUM4, tmpCOLUM5, tmpCOLUM6 As Integer
            tmpDateStart = ""
            tmpDateEnd = ""
            tmpUpdate = dt.Tables(0).Rows(0)("D_UPDATE")
            tmpStr = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            ' D_UPDATE must be at least 14 characters in yyyyMMddHHmmss form. Adding 543 to the
            ' first four characters turns them into a number, so "20150312143000" becomes "2558"
            ' joined to "0312143000". Parsing and formatting both use the current culture, so the
            ' year displayed is the one built here.
            tmpEndDate = tmpStr & DateTime.ParseExact((tmpUpdate.ToString.Substring(0, 4) + 543) & tmpUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

            If str1 = "1" Then
                ' Only the years 2557 and 2558 have a fixed date range. For any other year this
                ' branch does not set tmpReportName, which keeps its previous value.
                If cbo1.SelectedValue = "2557" Then
                    tmpDateStart = DateTime.ParseExact("25521001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpDateEnd = DateTime.ParseExact("25570930", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpReportName = "ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก แยกรายหน่วยบริการ<br> ประมวลผลระหว่างวันที่ " & tmpDateStart & " ถึงวันที่ " & tmpDateEnd & tmpEndDate
                ElseIf cbo1.SelectedValue = "2558" Then
                    tmpDateStart = DateTime.ParseExact("25571001", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpDateEnd = DateTime.ParseExact("25630930", "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpReportName = "ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก แยกรายหน่วยบริการ<br> ประมวลผลระหว่างวันที่ " & tmpDateStart & " ถึงวันที่ " & tmpDateEnd & tmpEndDate
                End If
                ' Rows are striped: odd indexes get a blue background and even ones none. Row 0
                ' also emits the table start and the grey header, so the header appears once,
                ' before the data. The unit name is looked up by code through
                ' SELECT_NAME_HOSPITAL, with one call per row.
                For i = 0 To dt.Tables(0).Rows.Count - 1
                    tmpNameHosp = dt.Tables(0).Rows(i)("LABEL")
                    tmpColor = ""
                    If (i Mod 2) <> 0 Then
                        tmpColor = " bgcolor ='#99CCFF' "
                    Else
                        tmpColor = ""
                    End If
                    If i = 0 Then
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                            "<tr bgcolor='#CCCCCC'>" & _
                            "<td align='center'>หน่วยบริการ</td>" & _
                            "<td align='center'>เป้าหมาย</td>" & _
                            "<td align='center'>ดำเนินการ</td>" & _
                            "<td align='center'>ร้อยละ</td>" & _
                            "</tr>" & _
                            "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                            "</tr>"
                    Else
                        ' Each later row is appended to the string started at row 0. The string
                        ' therefore grows with every unit, in the order the query returned them.
                        tmpHospName = tmpHospName & "<tr" & tmpColor & ">" & _
                            "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                            "</tr>"
                    End If
                Next i
            ElseIf str1 = "2" Then
                ' Sub-report 2 is titled by fiscal year instead of a fixed date range, so it has a
                ' title for any selected year.
                tmpReportName = "ร้อยละความครอบคลุมของการตรวจคัดกรองมะเร็งปากมดลูก แยกรายหน่วยบริการ<br> ปีงบประมาณ" & cbo1.SelectedValue & tmpEndDate
                For i = 0 To dt.Tables(0).Rows.Count - 1
                    tmpNameHosp = dt.Tables(0).Rows(i)("LABEL")
                    tmpColor = ""
                    If (i Mod 2) <> 0 Then
                        tmpColor = " bgcolor ='#99CCFF' "
                    Else
                        tmpColor = ""
                    End If
                    If i = 0 Then
                        ' The columns show RESULT1 with VALUE1, then RESULT2 with VALUE2, then
                        ' RESULT with VALUE. CInt with #,##0 adds thousands separators, so 1234
                        ' shows as 1,234.
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                            "<tr bgcolor='#CCCCCC'>" & _
                            "<td align='center'>หน่วยบริการ</td>" & _
                            "<td align='center'>เป้าหมาย</td>" & _
                            "<td align='center'>ผลการดำเนินงาน<br>6 เดือนแรก</td>" & _
                            "<td align='center'>ร้อยละ</td>" & _
                            "<td align='center'>ผลการดำเนินงาน<br>6 เดือนหลัง</td>" & _
                            "<td align='center'>ร้อยละ</td>" & _
                            "<td align='center'>ดำเนินการ</td>" & _
                            "<td align='center'>ร้อยละ</td>" & _
                            "</tr>" & _
                            "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE1") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT2")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE2") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                            "</tr>"
                    Else
                        tmpHospName = tmpHospName & "<tr" & tmpColor & ">" & _
                            "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE1") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT2")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE2") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                            "</tr>"
                    End If
                Next i
            End If
        End If

        ' The writer receives the whole DataSet rather than the HTML string. An empty result goes
        ' to XML_WRITE_NULL instead.
        If dt.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

#Region "KPI_12_1 ร้อยละความครอบคลุมของ 0-1 ปี ที่ได้รับวัคซีนป้องกันโรคครบถ้วน"
    ''' <summary>
    ''' Computes one area-wide percentage of children aged 0-1 who have all nine recorded vaccines
    ''' for the selected fiscal year, and shows it as a gauge.
    ''' </summary>
    Private Sub kpi_12_1()
        Dim dt, dt2 As DataSet
        Dim tmpStartDate, tmpEndDate, tmpDateData, tmpDateUpdate, tmpStr As String
        Dim tmpTarget As Integer = 0
        Dim tmpResult As Integer = 0
        Dim tmpSum As Double = 0.0

        Dim result As Double
        ' Fiscal year Y runs from October of year Y-544 to September of year Y-543. For 2558 this
        ' gives 20141001 and 20150930. SelectedValue must be numeric for the subtraction.
        tmpStartDate = CInt(cbo1.SelectedValue - 544) & "1001"
        tmpEndDate = CInt(cbo1.SelectedValue - 543) & "0930"
        tmpDateData = ""
        ' The update time comes from report row 12 in l_reports_pro. Rows(0) throws if that row is
        ' absent.
        dt2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '12'  ")
        tmpDateUpdate = dt2.Tables(0).Rows(0)("D_UPDATE")
        tmpStr = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact((tmpDateUpdate.ToString.Substring(0, 4) + 543) & tmpDateUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Age is the year difference minus one when the month-day has not yet been reached, using
        ' a '00-mm-dd' string comparison that MySQL evaluates to 0 or 1. The dates are inserted
        ' unquoted, so MySQL reads them as yyyymmdd numbers. A child counts when aged at least 1
        ' at year end and at most 1 at year start. For 2558, a birth on 2014-03-15 is 0 at the
        ' start and 1 at the end, so it counts; a birth on 2012-11-01 is 1 at the start and 2 at
        ' the end, so it also counts.
        tmpDateData = " ((DATE_FORMAT(" & tmpEndDate & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpEndDate & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpStartDate & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpStartDate & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  )"

        dt = New DataSet
        ' TARGET counts distinct children in range. RESULT counts those whose DTP1-3, OPV1-3, BCG,
        ' HB and MMR fields are all non-null and non-empty. Without GROUP BY, the aggregate
        ' returns a single row.
        dt = ClsBusiness3.Lc_Business3.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP1,'') <> '' AND IFNULL(DTP2,'') <> '' AND IFNULL(DTP3,'') <> '' AND IFNULL(OPV1,'') <> '' AND IFNULL(OPV2,'') <> '' AND IFNULL(OPV3,'') <> '' AND IFNULL(BCG,'') <> '' AND IFNULL(HB,'') <> '' AND IFNULL(MMR,'') <> ''  THEN B.PID END)) AS RESULT", _
                                                    " r_epi0_1 B", " WHERE " & tmpDateData & "    ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmpTarget = dt.Tables(0).Rows(0)("TARGET")
            tmpResult = dt.Tables(0).Rows(0)("RESULT")
        End If

        tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 0-1 ปี<br> ประจำปีงบประมาณ " & cbo1.SelectedValue & tmpStr
        ' The guard prevents division by zero when no child falls in range. Converting with
        ' ToString("0.00") and assigning back to a Double rounds to two decimals: 87 of 120 gives
        ' 72.5. The values 50 and 75 are passed to the gauge as fixed arguments.
        If tmpTarget > 0 Then
            result = tmpResult * 100 / tmpTarget
            tmpSum = result.ToString("0.00")
            XML_WRITE_GAUGE(tmpSum, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

#Region "KPI_12_2 ร้อยละความครอบคลุมของ 0-1 ปี ที่ได้รับวัคซีนป้องกันโรคครบถ้วน(แยก)"
    ''' <summary>
    ''' Uses the same age window, vaccine rule and update stamp as kpi_12_1, but breaks the result
    ''' down by service unit as an HTML table, then adds a grand-total row.
    ''' </summary>
    Private Sub kpi_12_2()
        Dim dt, dt2, dt3 As DataSet
        Dim tmpStartDate, tmpEndDate, tmpDateData, tmpDateUpdate, tmpStr As String
        Dim i As Integer
        Dim tmpNameHosp, tmpColor, tmpEndDate1 As String
        Dim tmbHospName As Integer
        tmpStartDate = CInt(cbo1.SelectedValue - 544) & "1001"
        tmpEndDate = CInt(cbo1.SelectedValue - 543) & "0930"
        tmpDateData = ""
        dt2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '12'  ")
        tmpDateUpdate = dt2.Tables(0).Rows(0)("D_UPDATE")
        tmpStr = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact((tmpDateUpdate.ToString.Substring(0, 4) + 543) & tmpDateUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        tmpDateData = " ((DATE_FORMAT(" & tmpEndDate & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpEndDate & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpStartDate & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpStartDate & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  )"

        dt = New DataSet
        ' Grouping by HOSPCODE gives each unit its own TARGET, RESULT6 and VALUE. Each group holds
        ' at least one child, so the per-unit division never has a zero denominator.
        dt = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP1,'') <> '' AND IFNULL(DTP2,'') <> '' AND IFNULL(DTP3,'') <> '' AND IFNULL(OPV1,'') <> '' AND IFNULL(OPV2,'') <> '' AND IFNULL(OPV3,'') <> '' AND IFNULL(BCG,'') <> '' AND IFNULL(HB,'') <> '' AND IFNULL(MMR,'') <> ''  THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP1,'') <> '' AND IFNULL(DTP2,'') <> '' AND IFNULL(DTP3,'') <> '' AND IFNULL(OPV1,'') <> '' AND IFNULL(OPV2,'') <> '' AND IFNULL(OPV3,'') <> '' AND IFNULL(BCG,'') <> '' AND IFNULL(HB,'') <> '' AND IFNULL(MMR,'') <> ''  THEN B.PID END)) AS RESULT6", _
                                                              " r_epi0_1 B", " WHERE " & tmpDateData & "   GROUP BY B.HOSPCODE  ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 0-1 ปี แยกรายหน่วยบริการ<br> ประจำปีงบประมาณ " & cbo1.SelectedValue & tmpStr

            ' Same striping and header-on-first-row layout as kpi_19_2, with RESULT6 as the count
            ' column.
            For i = 0 To dt.Tables(0).Rows.Count - 1
                tmpNameHosp = dt.Tables(0).Rows(i)("LABEL")
                tmpColor = ""
                If (i Mod 2) <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If

                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                        "<tr bgcolor='#CCCCCC'>" & _
                        "<td align='center'>หน่วยบริการ</td>" & _
                        "<td align='center'>เป้าหมาย</td>" & _
                        "<td align='center'>ดำเนินการ</td>" & _
                        "<td align='center'>ร้อยละ</td>" & _
                        "</tr>" & _
                        "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                        "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                        "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT6")).ToString("#,##0") & "</td>" & _
                        "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                        "</tr>"
                Else
                        tmpHospName = tmpHospName & "<tr" & tmpColor & ">" & _
                            "<td align='left'>" & tmpNameHosp & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt.Tables(0).Rows(i)("LABEL")) & " </td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" & _
                            "<td align='right'>" & CInt(dt.Tables(0).Rows(i)("RESULT6")).ToString("#,##0") & "</td>" & _
                            "<td align='center'>" & dt.Tables(0).Rows(i)("VALUE") & "</td>" & _
                            "</tr>"
                End If

            Next i
        End If

        dt3 = New DataSet
        ' The same query without GROUP BY returns the area-wide totals used for the closing grey
        ' row. That row is appended after the unit rows whenever dt3 returns a row, whatever dt
        ' held.
        dt3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP1,'') <> '' AND IFNULL(DTP2,'') <> '' AND IFNULL(DTP3,'') <> '' AND IFNULL(OPV1,'') <> '' AND IFNULL(OPV2,'') <> '' AND IFNULL(OPV3,'') <> '' AND IFNULL(BCG,'') <> '' AND IFNULL(HB,'') <> '' AND IFNULL(MMR,'') <> ''  THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP1,'') <> '' AND IFNULL(DTP2,'') <> '' AND IFNULL(DTP3,'') <> '' AND IFNULL(OPV1,'') <> '' AND IFNULL(OPV2,'') <> '' AND IFNULL(OPV3,'') <> '' AND IFNULL(BCG,'') <> '' AND IFNULL(HB,'') <> '' AND IFNULL(MMR,'') <> ''  THEN B.PID END)) AS RESULT6", _
                                                              " r_epi0_1 B", " WHERE " & tmpDateData & "     ")
        If dt3.Tables(0).Rows.Count > 0 Then
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                    "<td align='right'>รวม</td>" & _
                    "<td align='right'>" & CInt(dt3.Tables(0).Rows(0)("TARGET")).ToString("#,##0") & "</td>" & _
                    "<td align='right'>" & CInt(dt3.Tables(0).Rows(0)("RESULT6")).ToString("#,##0") & "</td>" & _
                    "<td align='center'>" & dt3.Tables(0).Rows(0)("VALUE") & "</td>" & _
                    "</tr>"
        End If
        ' Whether data exists is judged from the per-unit set dt, and dt, not dt3, is the set
        ' passed to XML_WRITE_SINGLE.
        If dt.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt)
        Else
            XML_WRITE_NULL()
        End If

    End Sub
#End Region

#End Region
End Class
