' Works out health-service KPI percentages for the period chosen in DateTimePicker1 and
' DateTimePicker2. Each routine sets the shared report title, and sometimes the two gauge
' captions. It then counts distinct people through ClsBusiness.Lc_Business.SELECT_TABLE, divides,
' rounds to two decimals and passes the result to XML_WRITE_GAUGE, XML_WRITE_GAUGE2 or
' XML_WRITE_NULL. The two-gauge routines first measure coverage, meaning people with any record
' since the period start. Only when that count is positive do they measure the outcome among the
' covered people. Picker years are shifted back 543 so the yyyyMMdd text lines up with the stored
' BIRTH, DATE_SERV, LMP and BDATE values.
Imports DPUruNet
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Math
Imports System.Management
Imports Microsoft.Win32
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reports two figures for people aged 15 to 19. The first is the share screened since the
    ''' period start. The second is the share of those screened whose latest screening records
    ''' ALCOHOL as 2, 3 or 4.
    ''' </summary>
    Private Sub kpi_teen_alcohol()
        tmpReportName = "ร้อยละประชากรอายุ 15 - 19 ปี ดื่มเครื่องดื่มแอลกอฮอร์ (น้อยกว่าร้อยละ 15)"
        tmpCaption1 = "ร้อยละการดำเนินการคัดกรองประชากรอายุ 15 - 19 ปี"
        tmpCaption2 = "ร้อยละประชากรอายุ 15 - 19 ปี ดื่มเครื่องดื่มแอลกอฮอร์"

        ' Clears NCD_OLD to '0' on every screening row of people in the age band. The next call
        ' then sets it to '1' only on each person's latest DATE_SERV row. This order must be kept,
        ' or older rows marked by earlier runs would still pass the NCD_OLD = '1' test below.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A JOIN m_person B ON(A.PID = B.PID)", "NCD_OLD = '0'", _
                                                          " BIRTH >= " & (DateTimePicker1.Value.AddYears(-543).AddYears(-19).ToString("yyyyMMdd")) & _
                                                          " AND  BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd")) & " ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A JOIN m_person B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                                          "NCD_OLD = '1'", " BIRTH >= " & (DateTimePicker1.Value.AddYears(-543).AddYears(-19).ToString("yyyyMMdd")) & _
                                                          " AND  BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd")) & "")

        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpAlcohal1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim tmpPercentAlcohal As Double = 0
        Dim tmpColumn1 As String = ""
        Dim tmpColumn2 As String = ""
        Dim DS1 As New DataSet
        Dim DS2 As New DataSet
        ' The birth band runs from 19 years before DateTimePicker1 to 15 years before
        ' DateTimePicker2, so it widens with the period. The LEFT JOIN keeps unscreened people in
        ' C_COUNT1, while C_COUNT2 counts only those with a screening row on or after the start.
        ' Example: a picker showing 25631001 gives "2563" - 543 = 2020, joined to "1001" as
        ' 20201001. The literal is unquoted, so the comparison is numeric.
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & _
                                                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH >= " & _
                                                   (DateTimePicker1.Value.AddYears(-543).AddYears(-19).ToString("yyyyMMdd")) & " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd")) & _
                                                   "   )  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        ' If no row comes back, both counts stay 0 and the guards below skip every output.
        If DS1.Tables(0).Rows.Count > 0 Then
            tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT1")
            tmpTeen1_4 = DS1.Tables(0).Rows(0).Item("C_COUNT2")
        End If

        If tmpTeen > 0 Then
            ' Formatting with "0.00" and converting back to Double rounds to two decimals. For
            ' example, 37 screened of 120 gives 30.8333, which becomes 30.83.
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 60, 80)
        End If

        ' The second ratio divides by the screened count, so this guard avoids a division by zero.
        ' If nobody was screened, neither the second gauge nor XML_WRITE_NULL is written.
        If tmpTeen1_4 > 0 Then
            ' Depends on the NCD_OLD flags set at the top of this routine, so only each person's
            ' most recent screening is judged. That screening must also fall on or after the
            ' period start.
            DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_ncdscreen A JOIN m_person B ON(A.PID = B.PID) ", " WHERE   (BIRTH >= " & (DateTimePicker1.Value.AddYears(-543).AddYears(-19).ToString("yyyyMMdd")) & _
                                                       " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd")) & _
                                                       "   )   AND NCD_OLD = '1'  AND ALCOHOL IN ('2','3','4')  AND DATE_SERV >= " & _
                                                       DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       "  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")

            If DS2.Tables(0).Rows.Count > 0 Then
                tmpAlcohal1_4 = DS2.Tables(0).Rows(0).Item("C_COUNT1")
                tmpPercentAlcohal = ((tmpAlcohal1_4 * 100) / tmpTeen1_4).ToString("0.00")
                ' tmpNeg is shared form state and is set only on this path, just before the second
                ' gauge. No other routine here assigns it.
                tmpNeg = True
                XML_WRITE_GAUGE2(tmpPercentAlcohal, 15, 50)
            Else
                XML_WRITE_NULL()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts people aged 60 or over on DateTimePicker2's date, with no lower birth bound. It takes
    ''' the share who have any screening row dated from the period start.
    ''' </summary>
    Private Sub kpi_eldery_ncd()
        tmpReportName = "ร้อยละของผู้สูงอายุได้รับการคัดกรองเบาหวานและความดันโลหิตสูง (ไม่น้อยกว่าร้อยละ 90)"
        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim DS1 As New DataSet
        ' Unlike the alcohol KPI, no NCD_OLD filter applies here, so any screening row in the
        ' period marks a person as screened.
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & _
                                                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH <= " & _
                                                    (DateTimePicker2.Value.AddYears(-543).AddYears(-60).ToString("yyyyMMdd")) & " )  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If DS1.Tables(0).Rows.Count > 0 Then
            tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT1")
            tmpTeen1_4 = DS1.Tables(0).Rows(0).Item("C_COUNT2")
        End If

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Finds the share of children aged 3 to 5 who have any nutrition row with CHILDDEVELOP filled
    ''' in.
    ''' </summary>
    Private Sub kpi_boy_develop()
        tmpReportName = "ร้อยละของเด็ก 3-5 ปี ที่ได้รับการตรวจพัฒนาการตามวัย (ไม่น้อยกว่าร้อยละ 80)"
        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim DS1 As New DataSet
        Dim DS2 As New DataSet
        ' Both birth bounds come from DateTimePicker2, so age is fixed at the period end. Example:
        ' with an end of 25640930, births from 20160930 to 20180930 qualify.
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd")) & _
                                                   " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd")) & _
                                                   ") AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If DS1.Tables(0).Rows.Count > 0 Then tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT")

        ' IFNULL turns a NULL CHILDDEVELOP into an empty string, so NULL and blank both fail the
        ' <> '' test. No DATE_SERV bound is applied, so a record from any date counts.
        DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS  C_COUNT", "m_person A JOIN m_nutrition B ON(A.PID = B.PID) ", " WHERE (BIRTH >= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd")) & _
                                                       " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd")) & _
                                                       ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND B.ROWID IS NOT NULL AND IFNULL(CHILDDEVELOP,'') <> '' ")
        If DS2.Tables(0).Rows.Count > 0 Then tmpTeen1_4 = DS2.Tables(0).Rows(0).Item("C_COUNT")

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Two gauges for children aged 3 to 5 at the period end. The first is nutrition follow-up
    ''' coverage since the period start. The second is the share of followed-up children whose
    ''' latest measurement falls in chart level '3'.
    ''' </summary>
    Private Sub kpi_boy_nutri()
        tmpReportName = "ร้อยละของเด็กอายุ 3-5 ปี มีรูปร่างสมส่วน (ไม่น้อยกว่าร้อยละ 70)"
        tmpCaption1 = "ร้อยละการดำเนินการติดตามภาวะโภขนาการ"
        tmpCaption2 = "ร้อยละของเด็กอายุ 3-5 ปี มีรูปร่างสมส่วน"

        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpFlu1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim tmpPercentFlu As Double = 0
        Dim tmpColumn1 As String = ""
        Dim tmpColumn2 As String = ""
        Dim DS1 As New DataSet
        Dim DS2 As New DataSet
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & _
                                                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH >= " & _
                                                   (DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd")) & " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd")) & _
                                                   ")   AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If DS1.Tables(0).Rows.Count > 0 Then
            tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT1")
            tmpTeen1_4 = DS1.Tables(0).Rows(0).Item("C_COUNT2")
        End If

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 60, 80)
        End If

        ' The outcome ratio divides by the followed-up count, so the query runs only when that
        ' count is positive.
        If tmpTeen1_4 > 0 Then
            ' The row-value IN picks each child's single latest m_nutrition row, taken over all
            ' dates. That row must also be dated on or after the period start, so a child whose
            ' last visit came before the period drops out. The chart lookup needs a row with the
            ' same height and sex at NLEVEL '3' whose band holds the weight. The band excludes
            ' WEIGHT_MIN and includes WEIGHT_MAX; with a band of 15 to 18, a weight of 15 fails
            ' and 18 passes.
            DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_nutrition A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  (BIRTH >= " & _
                                                (DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd")) & " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd")) & _
                                                ")   AND (A.PID, DATE_SERV) IN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition GROUP BY PID) " & _
                                                " AND (A.WEIGHT,A.HEIGHT,SEX) IN(SELECT WEIGHT,HEIGHT,SEX FROM l_bwh_chart WHERE A.HEIGHT = HEIGHT AND (A.WEIGHT > WEIGHT_MIN AND " & _
                                                "A.WEIGHT <= WEIGHT_MAX) AND B.SEX = SEX AND NLEVEL = '3') " & _
                                                " AND DATE_SERV >= " & _
                                                DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                " AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")

            If DS2.Tables(0).Rows.Count > 0 Then
                tmpFlu1_4 = DS2.Tables(0).Rows(0).Item("C_COUNT1")
                ' Rounded like the coverage figure, then sent to the second gauge with 50 and 70.
                tmpPercentFlu = ((tmpFlu1_4 * 100) / tmpTeen1_4).ToString("0.00")
                XML_WRITE_GAUGE2(tmpPercentFlu, 50, 70)
            Else
                XML_WRITE_NULL()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same two-stage calculation as kpi_boy_nutri, but for ages 6 to 12 at DateTimePicker2's date.
    ''' </summary>
    Private Sub kpi_teen_nutri()
        tmpReportName = "ร้อยละของเด็กอายุ 6-12 ปี มีรูปร่างสมส่วน (ไม่น้อยกว่าร้อยละ 70)"
        tmpCaption1 = "ร้อยละการดำเนินการติดตามภาวะโภขนาการ"
        tmpCaption2 = "ร้อยละของเด็กอายุ 6-12 ปี มีรูปร่างสมส่วน"

        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpFlu1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim tmpPercentFlu As Double = 0
        Dim tmpColumn1 As String = ""
        Dim tmpColumn2 As String = ""
        Dim DS1 As New DataSet
        Dim DS2 As New DataSet
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & _
                                                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH >= " & _
                                                   (DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd")) & " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd")) & _
                                                   ")   AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If DS1.Tables(0).Rows.Count > 0 Then
            tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT1")
            tmpTeen1_4 = DS1.Tables(0).Rows(0).Item("C_COUNT2")
        End If

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 60, 80)
        End If

        If tmpTeen1_4 > 0 Then
            ' Uses the same latest-row rule and NLEVEL '3' weight band as the 3 to 5 query. Only
            ' the birth bounds differ.
            DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_nutrition A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  (BIRTH >= " & _
                                                (DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd")) & " AND BIRTH <= " & (DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd")) & _
                                                ")   AND (A.PID, DATE_SERV) IN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition GROUP BY PID) " & _
                                                " AND (A.WEIGHT,A.HEIGHT,SEX) IN(SELECT WEIGHT,HEIGHT,SEX FROM l_bwh_chart WHERE A.HEIGHT = HEIGHT AND (A.WEIGHT > WEIGHT_MIN AND " & _
                                                "A.WEIGHT <= WEIGHT_MAX) AND B.SEX = SEX AND NLEVEL = '3') " & _
                                                " AND DATE_SERV >= " & _
                                                DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                " AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")

            If DS2.Tables(0).Rows.Count > 0 Then
                tmpFlu1_4 = DS2.Tables(0).Rows(0).Item("C_COUNT1")
                tmpPercentFlu = ((tmpFlu1_4 * 100) / tmpTeen1_4).ToString("0.00")
                XML_WRITE_GAUGE2(tmpPercentFlu, 50, 70)
            Else
                XML_WRITE_NULL()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes women with antenatal and prenatal rows whose LMP is on or after a point three months
    ''' before the period start. It reports the share with at least one visit recorded at GA of 12
    ''' or less.
    ''' </summary>
    Private Sub kpi_anc_first()
        tmpReportName = "ร้อยละของหญิงตั้งครรภ์ได้รับการฝากครรภ์ครั้งแรกน้อยกว่าหรือเท่า 12 สัปดาห์ (ไม่น้อยกว่าร้อยละ 60) "
        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim DS1 As New DataSet
        ' Example: a start showing 25631001 is shifted 543 years, then 3 months, to 20200701. A
        ' woman counts in C_COUNT2 if any one of her joined rows has GA <= 12, even if other rows
        ' do not.
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN GA <= 12 THEN A.PID END)) AS C_COUNT2", "m_anc A JOIN m_person B ON(A.PID = B.PID) JOIN m_prenatal C ON(A.PID = C.PID)", " WHERE A.STATUS_AF = '1' AND  LMP >= " & _
                                                   DateTimePicker1.Value.AddYears(-543).AddMonths(-3).ToString("yyyyMMdd") & "  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If DS1.Tables(0).Rows.Count > 0 Then
            tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT1")
            tmpTeen1_4 = DS1.Tables(0).Rows(0).Item("C_COUNT2")
        End If

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 40, 60)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Divides women with a birth dated from the period start by the number of them with exactly
    ''' five distinct ANCNO values.
    ''' </summary>
    Private Sub kpi_anc_five()
        tmpReportName = "ร้อยละของหญิงตั้งครรภ์ได้รับการฝากครรภ์ครบ 5 ครั้งตามเกณฑ์ (ไม่น้อยกว่าร้อยละ 90)"
        Dim tmpTeen As Integer = 0
        Dim tmpTeen1_4 As Integer = 0
        Dim tmpPercentTeen As Double = 0
        Dim DS1 As New DataSet
        Dim DS2 As New DataSet
        DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_labor A JOIN m_person B ON(A.PID = B.PID)", " WHERE (BDATE >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & ") AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If DS1.Tables(0).Rows.Count > 0 Then tmpTeen = DS1.Tables(0).Rows(0).Item("C_COUNT")

        ' Returns one row per woman, and HAVING keeps only those whose count is exactly 5. A woman
        ' with 4 or 6 distinct visit numbers is left out. Empty and NULL ANCNO values are excluded
        ' before counting.
        DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(ANCNO)) AS  C_COUNT", "m_anc A JOIN m_postnatal B ON(A.PID = B.PID) JOIN m_person C ON(A.PID = C.PID)  ", " WHERE (BDATE >= " & _
                    DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND IFNULL(ANCNO,'') <> '' GROUP BY A.PID HAVING COUNT(DISTINCT(ANCNO)) = 5 ")
        ' The numerator is the number of grouped rows, not a column value. Each row stands for one
        ' woman who met the five-visit rule.
        If DS2.Tables(0).Rows.Count > 0 Then tmpTeen1_4 = DS2.Tables(0).Rows.Count

        If tmpTeen > 0 Then
            tmpPercentTeen = ((tmpTeen1_4 * 100) / tmpTeen).ToString("0.00")
            XML_WRITE_GAUGE(tmpPercentTeen, 70, 90)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

End Class
