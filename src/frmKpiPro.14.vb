' Computes vaccine-coverage KPI figures from the r_epi0_1 table for the fiscal year chosen in
' cbo1, one private method per figure. Each method turns the chosen year into an October 1 to
' September 30 window and builds a MySQL age filter on B.BIRTH. It also reads the last processing
' timestamp from row 12 of l_reports_pro to append to the heading. The _1 methods reduce the
' filter to one target/result count pair and feed a two-decimal percentage to XML_WRITE_GAUGE. The
' _2 methods group by HOSPCODE, build an HTML table with a total row in tmpHospName, and pass the
' grouped DataSet to XML_WRITE_SINGLE; both kinds set tmpReportName and fall back to
' XML_WRITE_NULL when nothing qualifies.
Imports FenvaTro.ClsBusiness3
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient


Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "kpi_13_1"
    ''' <summary>
    ''' Overall coverage for children whose age is 3 at some point in the fiscal year, counting a
    ''' child as done only when DTP4, OPV4, JE1, JE2 and JE3 are all non-empty.
    ''' </summary>
    Private Sub kpi_13_1()
        Dim DS1 As DataSet
        Dim DS2 As DataSet

        Dim SYEAR_1_1, SYEAR_1_9, SSS, BIRTH_DATE, D_U As String
        Dim TAGET_N As Integer = 0
        Dim RESULT_N As Integer = 0
        Dim tmpPercent As Double = 0.0
        ' cbo1 holds a year 543 ahead of the one stored in the data: selecting 2567 gives start
        ' "20231001" and end "20240930", so the window runs from the previous October to this
        ' September. A non-numeric selection makes the subtraction throw.
        SYEAR_1_1 = CInt(cbo1.SelectedValue - 544) & "1001"
        SYEAR_1_9 = CInt(cbo1.SelectedValue - 543) & "0930"
        SSS = ""


        ' Row 12 of l_reports_pro must exist, or Rows(0) throws before any KPI is computed.
        DS2 = LC_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '" & "12" & "'  ")
        D_U = DS2.Tables(0).Rows(0).Item("D_UPDATE")

        ' D_UPDATE must hold at least 14 digits in yyyyMMddHHmmss form; 543 is added to the year
        ' before parsing, e.g. "20240115083000" becomes "25670115083000". The parse reads that
        ' year through the current culture's calendar, so the shifted string has to be valid there
        ' or ParseExact throws.
        BIRTH_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_U.ToString.Substring(0, 4)) + 543 & D_U.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        ' Age in whole years on a date is the year difference minus 1 when the birthday month-day
        ' has not yet been reached, since MySQL turns the comparison into 1 or 0. For birth
        ' 2021-05-10 and year 2567: age on 20240930 is 2024-2021-0 = 3 (passes >= 3), age on
        ' 20231001 is 2023-2021-0 = 2 (passes <= 3), so the child is counted.
        SSS = " ((DATE_FORMAT(" & SYEAR_1_9 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_9 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & SYEAR_1_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )"

        DS1 = New DataSet

        ' Counts distinct PIDs so repeated rows for one child are counted once. The CASE yields
        ' NULL for incomplete children, which COUNT(DISTINCT) skips.
        DS1 = LC_Business3.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP4,'') <> '' AND IFNULL(OPV4,'') <> '' AND IFNULL(JE1,'') <> '' AND IFNULL(JE2,'') <> '' AND IFNULL(JE3,'') <> ''  THEN B.PID END)) AS RESULT", " r_epi0_1 B", " WHERE " & SSS & "   ")

        ' An aggregate without GROUP BY returns a single row, which this check reads. The zero
        ' defaults stay if no row comes back.
        If DS1.Tables(0).Rows.Count > 0 Then
            TAGET_N = CInt(DS1.Tables(0).Rows(0).Item("TARGET"))

            RESULT_N = CInt(DS1.Tables(0).Rows(0).Item("RESULT"))
        End If

        tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 1-3 ปี" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & BIRTH_DATE
        ' A zero target skips the division and writes the empty result instead of a non-finite
        ' percentage.
        If TAGET_N > 0 Then

            tmpPercent = ((RESULT_N * 100) / TAGET_N)
            ' Rounds to two decimals through a string, e.g. 37 of 45 gives 82.222… and becomes
            ' 82.22. ToString and CDbl both use the current culture, so the decimal separator
            ' round-trips.
            tmpPercent = CDbl(tmpPercent.ToString("0.00"))
            ' The percentage and the fixed values 50 and 75 are all handed over as strings.
            XML_WRITE_GAUGE(CStr(tmpPercent), CStr(50), CStr(75))
        Else
            XML_WRITE_NULL()
        End If
    End Sub

#End Region

#Region "kpi_13_2"

    ''' <summary>
    ''' Per-hospital breakdown of the kpi_13_1 figure, using the same window, age filter and
    ''' completion rule.
    ''' </summary>
    Private Sub kpi_13_2()
        Dim DS1 As DataSet
        Dim DS2 As DataSet
        Dim DS3 As DataSet
        Dim LABEL As String

        Dim SYEAR_9_1, SYEAR_9_9, SSS, BIRTH_DATE, D_U As String
        SYEAR_9_1 = CInt(cbo1.SelectedValue - 544) & "1001"
        SYEAR_9_9 = CInt(cbo1.SelectedValue - 543) & "0930"

        SSS = ""
        DS2 = LC_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '" & "12" & "'  ")
        D_U = DS2.Tables(0).Rows(0).Item("D_UPDATE")

        BIRTH_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_U.ToString.Substring(0, 4)) + 543 & D_U.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Same age-3 filter as kpi_13_1. It is reused below for both the grouped query and the
        ' total query, so the two always cover the same children.
        SSS = " ((DATE_FORMAT(" & SYEAR_9_9 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_9_9 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & SYEAR_9_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_9_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )"

        DS1 = New DataSet
        ' Computes VALUE in SQL with FORMAT(...,2), so it arrives as already formatted text and is
        ' written into the table unchanged. RESULT4 and TARGET are the raw counts per HOSPCODE.
        DS1 = LC_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP4,'') <> '' AND IFNULL(OPV4,'') <> '' AND IFNULL(JE1,'') <> '' AND IFNULL(JE2,'') <> '' AND IFNULL(JE3,'') <> ''  THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(CASE WHEN IFNULL(DTP4,'') <> '' AND IFNULL(OPV4,'') <> '' AND IFNULL(JE1,'') <> '' AND IFNULL(JE2,'') <> '' AND IFNULL(JE3,'') <> ''  THEN B.PID END)) AS RESULT4,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & SSS & "   GROUP BY B.HOSPCODE ")

        If DS1.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 1-3 ปี แยกรายหน่วยบริการ" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & BIRTH_DATE

            For i = 0 To DS1.Tables(0).Rows.Count - 1
                LABEL = DS1.Tables(0).Rows(i).Item("LABEL")
                Dim strBG As String = ""

                ' Odd-indexed rows get the blue background, giving alternating row shading.
                If i Mod 2 <> 0 Then
                    strBG = " bgcolor ='#99CCFF' "
                Else
                    strBG = ""
                End If
                ' The first row resets tmpHospName with the table start and header, so text from
                ' an earlier report is dropped. Later rows only append.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>" &
                           "หน่วยบริการ" & "</td><td align='center'>" & "เป้าหมาย" & "</td><td align='center'>" & "ดำเนินการ" &
                           "</td><td align='center'>" & "ร้อยละ" & "</td></tr>" &
                            "<td align='left'>" & LABEL & " : " & LC_Business.SELECT_NAME_HOSPITAL(DS1.Tables(0).Rows(i).Item("LABEL")) & " </td>" &
                            "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" &
                            "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td>" &
                            "<td align='center'>" & DS1.Tables(0).Rows(i).Item("VALUE") & "</td></tr>"
                Else
                    ' Each data row looks up the hospital name for its HOSPCODE and formats counts
                    ' with thousands separators, e.g. 1234 as "1,234".
                    tmpHospName = tmpHospName & "<tr" & strBG & "><td align='left'>" & LABEL & " : " & LC_Business.SELECT_NAME_HOSPITAL(DS1.Tables(0).Rows(i).Item("LABEL")) & " </td>" & "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") &
                               "</td><td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td><td align='center'>" & DS1.Tables(0).Rows(i).Item("VALUE") & "</td></tr>"
                End If


            Next


        End If

        DS3 = New DataSet
        ' Same select as above without GROUP BY, giving a single row of totals across all
        ' hospitals. The total percentage is therefore computed from summed counts, not averaged
        ' from the per-hospital values.
        DS3 = LC_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP4,'') <> '' AND IFNULL(OPV4,'') <> '' AND IFNULL(JE1,'') <> '' AND IFNULL(JE2,'') <> '' AND IFNULL(JE3,'') <> ''  THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(CASE WHEN IFNULL(DTP4,'') <> '' AND IFNULL(OPV4,'') <> '' AND IFNULL(JE1,'') <> '' AND IFNULL(JE2,'') <> '' AND IFNULL(JE3,'') <> ''  THEN B.PID END)) AS RESULT4,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & SSS & "   ")

        If DS3.Tables(0).Rows.Count > 0 Then
            ' The total row is appended after the per-hospital rows, so it must run after the
            ' loop.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td>" & "<td align='right'>" & CInt(DS3.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td>" &
                              "<td align='right'>" & CInt(DS3.Tables(0).Rows(0).Item("RESULT4")).ToString("#,##0") & "</td>" &
                              "<td align='center'>" & DS3.Tables(0).Rows(0).Item("VALUE") & "</td></tr>"
        End If

        ' The result writer gets the grouped DataSet, not the totals.
        If DS1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DS1)
        Else
            XML_WRITE_NULL()
        End If


    End Sub
#End Region

#Region "kpi_14_1"
    ''' <summary>
    ''' Overall coverage for children whose age is 5 at some point in the fiscal year, counting a
    ''' child as done when both DTP5 and OPV5 are non-empty. The steps are otherwise the same as
    ''' kpi_13_1.
    ''' </summary>
    Private Sub kpi_14_1()
        Dim DS1 As DataSet
        Dim DS2 As DataSet

        Dim SYEAR_1_1, SYEAR_1_9, SSS, BIRTH_DATE, D_U As String
        Dim TAGET_N As Integer = 0
        Dim RESULT_N As Integer = 0
        Dim tmpPercent As Double = 0.0
        SYEAR_1_1 = CInt(cbo1.SelectedValue - 544) & "1001"
        SYEAR_1_9 = CInt(cbo1.SelectedValue - 543) & "0930"
        SSS = ""


        DS2 = LC_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '" & "12" & "'  ")
        D_U = DS2.Tables(0).Rows(0).Item("D_UPDATE")

        BIRTH_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_U.ToString.Substring(0, 4)) + 543 & D_U.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        ' The filter has the same shape as in kpi_13_1 with 5 in place of 3: age at least 5 on
        ' September 30 and at most 5 on October 1.
        SSS = " ((DATE_FORMAT(" & SYEAR_1_9 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_9 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 5 AND (DATE_FORMAT(" & SYEAR_1_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 5  )"

        DS1 = New DataSet

        ' Only two columns decide completion here, so a child with DTP5 but no OPV5 is in TARGET
        ' but not in RESULT.
        DS1 = LC_Business3.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' AND IFNULL(OPV5,'') <> '' THEN B.PID END)) AS RESULT", " r_epi0_1 B", " WHERE " & SSS & "    ")
        If DS1.Tables(0).Rows.Count > 0 Then
            TAGET_N = CInt(DS1.Tables(0).Rows(0).Item("TARGET"))

            RESULT_N = CInt(DS1.Tables(0).Rows(0).Item("RESULT"))
        End If

        tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 4-5 ปี" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & BIRTH_DATE
        If TAGET_N > 0 Then

            tmpPercent = ((RESULT_N * 100) / TAGET_N)
            tmpPercent = CDbl(tmpPercent.ToString("0.00"))
            XML_WRITE_GAUGE(CStr(tmpPercent), CStr(50), CStr(75))
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

#Region "kpi_14_2"

    ''' <summary>
    ''' Per-hospital breakdown of the kpi_14_1 figure. It builds the same HTML table as kpi_13_2,
    ''' but reads its completed count from the RESULT3 column.
    ''' </summary>
    Private Sub kpi_14_2()
        Dim DS1 As DataSet
        Dim DS2 As DataSet
        Dim DS3 As DataSet
        Dim LABEL As String

        Dim SYEAR_9_1, SYEAR_9_9, SSS, BIRTH_DATE, D_U As String
        SYEAR_9_1 = CInt(cbo1.SelectedValue - 544) & "1001"
        SYEAR_9_9 = CInt(cbo1.SelectedValue - 543) & "0930"

        SSS = ""
        DS2 = LC_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '" & "12" & "'  ")
        D_U = DS2.Tables(0).Rows(0).Item("D_UPDATE")

        BIRTH_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_U.ToString.Substring(0, 4)) + 543 & D_U.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Same age-5 filter as kpi_14_1, shared by the grouped query and the total query.
        SSS = " ((DATE_FORMAT(" & SYEAR_9_9 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_9_9 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 5 AND (DATE_FORMAT(" & SYEAR_9_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_9_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 5  )"

        DS1 = New DataSet
        ' The completed count is aliased RESULT3, and the table-building code below must read that
        ' alias.
        DS1 = LC_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' AND IFNULL(OPV5,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' AND IFNULL(OPV5,'') <> '' THEN B.PID END)) AS RESULT3,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & SSS & "   GROUP BY B.HOSPCODE ")

        If DS1.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 4-5 ปี แยกรายหน่วยบริการ" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & BIRTH_DATE

            For i = 0 To DS1.Tables(0).Rows.Count - 1
                LABEL = DS1.Tables(0).Rows(i).Item("LABEL")
                Dim strBG As String = ""

                If i Mod 2 <> 0 Then
                    strBG = " bgcolor ='#99CCFF' "
                Else
                    strBG = ""
                End If
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>" &
                           "หน่วยบริการ" & "</td><td align='center'>" & "เป้าหมาย" & "</td><td align='center'>" & "ดำเนินการ" &
                           "</td><td align='center'>" & "ร้อยละ" & "</td></tr>" &
                            "<td align='left'>" & LABEL & " : " & LC_Business.SELECT_NAME_HOSPITAL(DS1.Tables(0).Rows(i).Item("LABEL")) & " </td>" &
                            "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" &
                            "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td>" &
                            "<td align='center'>" & DS1.Tables(0).Rows(i).Item("VALUE") & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & strBG & "><td align='left'>" & LABEL & " : " & LC_Business.SELECT_NAME_HOSPITAL(DS1.Tables(0).Rows(i).Item("LABEL")) & " </td>" & "<td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") &
                               "</td><td align='right'>" & CInt(DS1.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td><td align='center'>" & DS1.Tables(0).Rows(i).Item("VALUE") & "</td></tr>"
                End If


            Next


        End If

        DS3 = New DataSet
        ' The ungrouped counterpart of the grouped query supplies the total row, using the same
        ' RESULT3 alias.
        DS3 = LC_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' AND IFNULL(OPV5,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE,COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' AND IFNULL(OPV5,'') <> '' THEN B.PID END)) AS RESULT3,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & SSS & "    ")

        If DS3.Tables(0).Rows.Count > 0 Then
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td>" & "<td align='right'>" & CInt(DS3.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td>" &
                              "<td align='right'>" & CInt(DS3.Tables(0).Rows(0).Item("RESULT3")).ToString("#,##0") & "</td>" &
                              "<td align='center'>" & DS3.Tables(0).Rows(0).Item("VALUE") & "</td></tr>"
        End If

        If DS1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DS1)
        Else
            XML_WRITE_NULL()
        End If


    End Sub
#End Region

#Region "kpi_15_1"
    ''' <summary>
    ''' Overall coverage over a wider age band, counting a child as done when MMRS alone is
    ''' non-empty. The steps are otherwise the same as kpi_13_1.
    ''' </summary>
    Private Sub kpi_15_1()
        Dim DS1 As DataSet
        Dim DS2 As DataSet

        Dim SYEAR_1_1, SYEAR_1_9, SSS, BIRTH_DATE, D_U As String
        Dim TAGET_N As Integer = 0
        Dim RESULT_N As Integer = 0
        Dim tmpPercent As Double = 0.0
        SYEAR_1_1 = CInt(cbo1.SelectedValue - 544) & "1001"
        SYEAR_1_9 = CInt(cbo1.SelectedValue - 543) & "0930"
        SSS = ""


        DS2 = LC_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '" & "12" & "'  ")
        D_U = DS2.Tables(0).Rows(0).Item("D_UPDATE")

        BIRTH_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_U.ToString.Substring(0, 4)) + 543 & D_U.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        ' The bounds differ here: the age must be at least 7 on September 30 and at most 12 on
        ' October 1. A child born 2017-03-01 is 7 at the end of year 2567 and 6 at its start, so
        ' it passes. One born 2011-01-01 is 12 at the start and passes, while one born 2010-06-01
        ' is 13 there and is excluded.
        SSS = " ((DATE_FORMAT(" & SYEAR_1_9 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_9 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 7 AND (DATE_FORMAT(" & SYEAR_1_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & SYEAR_1_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 12  )"

        DS1 = New DataSet

        ' TARGET counts every distinct PID in the band; RESULT counts only those with a non-empty
        ' MMRS.
        DS1 = LC_Business3.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(MMRS,'') <> '' THEN B.PID END)) AS RESULT", " r_epi0_1 B", " WHERE " & SSS & "    ")
        If DS1.Tables(0).Rows.Count > 0 Then
            TAGET_N = CInt(DS1.Tables(0).Rows(0).Item("TARGET"))

            RESULT_N = CInt(DS1.Tables(0).Rows(0).Item("RESULT"))
        End If

        tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 6-12 ปี (เฉพาะ MMR)" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & BIRTH_DATE
        If TAGET_N > 0 Then

            tmpPercent = ((RESULT_N * 100) / TAGET_N)
            tmpPercent = CDbl(tmpPercent.ToString("0.00"))
            ' As in the other gauge methods, the rounded percentage and the values 50 and 75 are
            ' passed as strings.
            XML_WRITE_GAUGE(CStr(tmpPercent), CStr(50), CStr(75))
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region



End Class
