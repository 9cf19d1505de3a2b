' Builds vaccination-coverage KPI reports for a fiscal year picked in cbo1 as a Buddhist-era year.
' Each report queries the r_epi0_1 table through Lc_Business3.SELECT_TABLE, with an age window
' computed in SQL. The per-unit methods build an HTML table in the form field tmpHospName, with
' one row per HOSPCODE and a total row, and set tmpReportName as the caption. The single-figure
' method computes one percentage for a gauge. Every method first reads the last processing
' timestamp from l_reports_pro row 12 for the caption, and ends by calling XML_WRITE_NULL when it
' has no data or another XML_WRITE_* writer when it does.
Imports FenvaTro.ClsBusiness3
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reports MMR coverage per unit. It counts the distinct children in the age window and those
    ''' with a non-empty MMRS value, grouped by HOSPCODE, then adds a grand total row computed from
    ''' the same filter without grouping.
    ''' </summary>
    Private Sub kpi_15_2()
        Dim tbDT As New DataSet
        Dim tbDT2 As New DataSet
        ' Subtracting 544 and 543 turns the Buddhist-era fiscal year into Gregorian start and end
        ' dates. For 2560 this gives BUDGET_2 = 20161001 and BUDGET_1 = 20170930, so in this
        ' method BUDGET_2 is the start and BUDGET_1 the end.
        Dim BUDGET_2 As String = CInt(cbo1.SelectedValue - 544) & "1001"
        Dim BUDGET_1 As String = CInt(cbo1.SelectedValue - 543) & "0930"
        Dim d_update As String = ""
        ' Assumes l_reports_pro has a row with ROWID 12 whose D_UPDATE holds at least 14
        ' characters in yyyyMMddHHmmss form; Rows(0) and Substring(4, 10) throw otherwise.
        Dim dtm1 As DataSet = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '12'  ")
        Dim cldr As String = dtm1.Tables(0).Rows(0)("D_UPDATE")
        Dim dmy As String

        ' Adds 543 to the first four digits and keeps the rest, so 20170415103000 becomes
        ' 25600415103000. It then parses and formats with the current culture, so the caption
        ' shows the shifted year.
        Dim DB_UPDATE_TEXT = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(((cldr.ToString.Substring(0, 4) + 543) & cldr.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim Toreport As String

        Dim whereAll As String = ""

        ' Each age term gives completed years: the year difference, minus 1 when the reference
        ' month-day sorts before the birthday, because the comparison yields 1 or 0. A child born
        ' 2010-11-05 is 6 at 20170930 and 5 at 20161001. The filter keeps children at least 7 at
        ' the fiscal-year end and at most 12 at its start. The dates are inserted as unquoted
        ' yyyyMMdd numbers.
        whereAll = " ((DATE_FORMAT(" & BUDGET_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
                & "(DATE_FORMAT(" & BUDGET_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 7 AND " _
                & "(DATE_FORMAT(" & BUDGET_2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
                & "(DATE_FORMAT(" & BUDGET_2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 12  )"


        tbDT = New DataSet
        ' COUNT(DISTINCT CASE ...) counts only PIDs whose MMRS is non-empty, because the CASE
        ' yields NULL otherwise. VALUE is that count times 100 over all distinct PIDs, formatted
        ' by FORMAT to two decimals, so 45 of 60 gives 75.00.
        tbDT = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(MMRS,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE" _
                        & ",COUNT(DISTINCT(CASE WHEN IFNULL(MMRS,'') <> '' THEN B.PID END)) AS RESULT1,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & whereAll & "   GROUP BY B.HOSPCODE  ")

        If tbDT.Tables(0).Rows.Count > 0 Then

            tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 6-12 ปี (เฉพาะ MMR) แยกรายหน่วยบริการ" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & DB_UPDATE_TEXT

            For i As Integer = 0 To tbDT.Tables(0).Rows.Count - 1
                LABEL = tbDT.Tables(0).Rows(i)("LABEL")
                Toreport = ""
                ' Odd-indexed rows get a light blue background, so the rows alternate in colour.
                If i Mod 2 <> 0 Then
                    Toreport = " bgcolor ='#99CCFF' "
                Else
                    Toreport = ""
                End If
                ' The first row replaces tmpHospName with the table start and header, which
                ' discards the output of any earlier report before rows are added.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td>" _
                                & "<td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td></tr>" _
                                & "<td align='left'>" & LABEL & " : " & Lc_Business.SELECT_NAME_HOSPITAL(tbDT.Tables(0).Rows(i)("LABEL")) & " </td>" _
                                & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" _
                                & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" _
                                & "<td align='center'>" & tbDT.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                Else
                    ' Later rows are appended. SELECT_NAME_HOSPITAL looks up the display name
                    ' shown after the code.
                    tmpHospName = tmpHospName & "<tr" & Toreport & "><td align='left'>" & LABEL & " : " & Lc_Business.SELECT_NAME_HOSPITAL(tbDT.Tables(0).Rows(i)("LABEL")) & " </td>" _
                                    & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" _
                                    & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" _
                                    & "<td align='center'>" & tbDT.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                End If

            Next
        End If
        tbDT2 = New DataSet
        ' Uses the same aggregates with no GROUP BY, which gives one row over the whole filter.
        ' Its percentage is recomputed from the overall distinct counts rather than added up from
        ' the unit rows.
        tbDT2 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(MMRS,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE" _
  & ",COUNT(DISTINCT(CASE WHEN IFNULL(MMRS,'') <> '' THEN B.PID END)) AS RESULT1,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & whereAll & "    ")

        If tbDT2.Tables(0).Rows.Count > 0 Then

            ' Appends the grey total row after the unit rows, so this step must run after the
            ' loop.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td><td align='right'>" & CInt(tbDT2.Tables(0).Rows(0)("TARGET")).ToString("#,##0") & "</td>" _
                         & "<td align='right'>" & CInt(tbDT2.Tables(0).Rows(0)("RESULT1")).ToString("#,##0") & "</td>" _
                         & "<td align='center'>" & tbDT2.Tables(0).Rows(0)("VALUE") & "</td></tr>"

        End If

        ' The choice depends only on the per-unit result, so a total row with no unit rows still
        ' leads to XML_WRITE_NULL.
        If tbDT.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(tbDT)
        Else
            XML_WRITE_NULL()
        End If


    End Sub
    ''' <summary>
    ''' Computes a single DTP5 coverage figure for five-year-olds over the whole filter and passes
    ''' it to XML_WRITE_GAUGE.
    ''' </summary>
    Private Sub kpi_16_1()
        Dim tbDT As DataSet
        ' In this method BUDGET_1 is the fiscal-year start and BUDGET_2 the end, the reverse of
        ' the per-unit methods. For 2560 these are 20161001 and 20170930.
        Dim BUDGET_1 As String = CInt(cbo1.SelectedValue - 544) & "1001"
        Dim BUDGET_2 As String = CInt(cbo1.SelectedValue - 543) & "0930"
        Dim pop1 As Integer = 0
        Dim pop2 As Integer = 0
        Dim result As Double = 0

        Dim wherenew As String = ""
        Dim d_update As String = ""
        Dim where_ As String = ""
        Dim dtm1 As DataSet = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '12'  ")
        Dim cldr As String = dtm1.Tables(0).Rows(0)("D_UPDATE")
        Dim dmy As String

        Dim DB_UPDATE_TEXT = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(((cldr.ToString.Substring(0, 4) + 543) & cldr.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Keeps children aged at least 5 at the year end and at most 5 at the start, meaning those
        ' who are 5 at some point in the year. It uses the same completed-years arithmetic as the
        ' other filters.
        wherenew = " ((DATE_FORMAT(" & BUDGET_2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
        & "(DATE_FORMAT(" & BUDGET_2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 5 AND " _
        & "(DATE_FORMAT(" & BUDGET_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
        & "(DATE_FORMAT(" & BUDGET_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 5  )"

        tbDT = New DataSet
        ' Without GROUP BY, the aggregate returns one row even when no child matches, with TARGET
        ' 0; the pop1 check below handles that case.
        tbDT = Lc_Business3.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS TARGET,COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' THEN B.PID END)) AS RESULT", _
                                         " r_epi0_1 B", " WHERE " & wherenew & "     ")


        If tbDT.Tables(0).Rows.Count > 0 Then
            pop1 = tbDT.Tables(0).Rows(0)("TARGET")
            pop2 = tbDT.Tables(0).Rows(0)("RESULT")
        End If

        tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 5 ปี (DTP5)" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & DB_UPDATE_TEXT


        ' Guards the division: with no target children the gauge is skipped in favour of
        ' XML_WRITE_NULL.
        If pop1 > 0 Then
            result = (pop2 * 100) / pop1
            ' Assigning the formatted string back to the Double rounds it to two decimals, so 47
            ' of 60 gives 78.333... and then 78.33. The values 50 and 75 are passed to the gauge
            ' as they stand.
            result = result.ToString("0.00")
            XML_WRITE_GAUGE(result, 50, 75)
        Else
            XML_WRITE_NULL()

        End If
    End Sub

    ''' <summary>
    ''' Reports DTP5 coverage per unit, with the same layout and flow as kpi_15_2 but using the
    ''' five-year age window and the DTP5 column.
    ''' </summary>
    Private Sub kpi_16_2()
        Dim tbDT As New DataSet
        Dim tbDT2 As New DataSet
        Dim BUDGET_2 As String = CInt(cbo1.SelectedValue - 544) & "1001"
        ' As in kpi_15_2, BUDGET_2 is the start date and BUDGET_1 the end.
        Dim BUDGET_1 As String = CInt(cbo1.SelectedValue - 543) & "0930"
        Dim d_update As String = ""
        Dim where_ As String = ""
        Dim dtm1 As DataSet = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '12'  ")
        Dim cldr As String = dtm1.Tables(0).Rows(0)("D_UPDATE")
        Dim dmy As String

        Dim DB_UPDATE_TEXT = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(((cldr.ToString.Substring(0, 4) + 543) & cldr.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim Toreport As String

        Dim whereAll As String = ""

        ' Uses the same window as kpi_16_1 with the names swapped: age at least 5 at the end date
        ' and at most 5 at the start date.
        whereAll = " ((DATE_FORMAT(" & BUDGET_1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
                & "(DATE_FORMAT(" & BUDGET_1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 5 AND " _
                & "(DATE_FORMAT(" & BUDGET_2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " _
                & "(DATE_FORMAT(" & BUDGET_2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 5  )"


        tbDT = New DataSet
        ' VALUE, RESULT1 and TARGET are computed as in kpi_15_2, with DTP5 in place of MMRS.
        tbDT = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE" _
                                         & ",COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' THEN B.PID END)) AS RESULT1,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & whereAll & "   GROUP BY B.HOSPCODE  ")

        If tbDT.Tables(0).Rows.Count > 0 Then

            tmpReportName = "ร้อยละความครอบคลุมการได้รับวัคซีนของเด็ก 5 ปี (DTP5) แยกรายหน่วยบริการ" & "<br>" & "ประจำปีงบประมาณ " & cbo1.SelectedValue & DB_UPDATE_TEXT

            For i As Integer = 0 To tbDT.Tables(0).Rows.Count - 1
                LABEL = tbDT.Tables(0).Rows(i)("LABEL")
                Toreport = ""
                If i Mod 2 <> 0 Then
                    Toreport = " bgcolor ='#99CCFF' "
                Else
                    Toreport = ""
                End If
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td>" _
                                & "<td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td></tr>" _
                                & "<td align='left'>" & LABEL & " : " & Lc_Business.SELECT_NAME_HOSPITAL(tbDT.Tables(0).Rows(i)("LABEL")) & " </td>" _
                                & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" _
                                & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" _
                                & "<td align='center'>" & tbDT.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & Toreport & "><td align='left'>" & LABEL & " : " & Lc_Business.SELECT_NAME_HOSPITAL(tbDT.Tables(0).Rows(i)("LABEL")) & " </td>" _
                                    & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("TARGET")).ToString("#,##0") & "</td>" _
                                    & "<td align='right'>" & CInt(tbDT.Tables(0).Rows(i)("RESULT1")).ToString("#,##0") & "</td>" _
                                    & "<td align='center'>" & tbDT.Tables(0).Rows(i)("VALUE") & "</td></tr>"
                End If

            Next
        End If
        tbDT2 = New DataSet
        ' Runs the ungrouped total over the same filter, which is appended below as the last table
        ' row.
        tbDT2 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' THEN B.PID END)))*100/COUNT(DISTINCT(B.PID)),2) AS VALUE" _
                                         & ",COUNT(DISTINCT(CASE WHEN IFNULL(DTP5,'') <> '' THEN B.PID END)) AS RESULT1,COUNT(DISTINCT(B.PID)) AS TARGET", "r_epi0_1 B", " WHERE " & whereAll & "   ")

        If tbDT2.Tables(0).Rows.Count > 0 Then

            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>" & "รวม" & "</td><td align='right'>" & CInt(tbDT2.Tables(0).Rows(0)("TARGET")).ToString("#,##0") & "</td>" _
                         & "<td align='right'>" & CInt(tbDT2.Tables(0).Rows(0)("RESULT1")).ToString("#,##0") & "</td>" _
                         & "<td align='center'>" & tbDT2.Tables(0).Rows(0)("VALUE") & "</td></tr>"

        End If

        ' As in kpi_15_2, the output depends only on the per-unit rows.
        If tbDT.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(tbDT)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

End Class
