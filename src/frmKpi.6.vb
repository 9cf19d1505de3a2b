' Computes three child-health percentage indicators from MySQL tables for the date range in
' DateTimePicker1 and DateTimePicker2. Each method sets the report and caption fields, counts a
' population of registered residents, then counts how many of them have qualifying nutrition
' records, and passes that follow-up percentage to XML_WRITE_GAUGE. When any were followed, it
' counts those meeting the indicator and passes their share of the followed group to
' XML_WRITE_GAUGE2. kpi_kid_nutri first rewrites derived columns in m_nutrition, so its updates
' must run before its counts. Every date literal is built from the picker's year minus 543,
' followed by its month and day.
Imports MySql.Data.MySqlClient

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Measures children aged 0–2 whose marked nutrition record has weight-for-height level '3'. It
    ''' fills AGEMONTH, NLEVEL, NLEVEL_2, NLEVEL_3 and REMARK in m_nutrition and then reads REMARK
    ''' back, so its queries depend on those updates.
    ''' </summary>
    Private Sub kpi_kid_nutri()

        tmpReportName = "ร้อยละของเด็กอายุ 0-2 ปี มีรูปร่างสมส่วน (ไม่น้อยกว่าร้อยละ 70)"
        tmpCaption1 = "ร้อยละการดำเนินการติดตามภาวะโภขนาการ"
        tmpCaption2 = "ร้อยละของเด็กอายุ 0-2 ปี มีรูปร่างสมส่วน"

        ' AGEMONTH is the month count between the year-month of service and the year-month of
        ' birth. For example, service 2017-10-05 and birth 2016-12-20 give period_diff(201710,
        ' 201612) = 10. Rows with status '8' are skipped, and the chart joins below rely on this
        ' value.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", " AGEMONTH = period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m'))", " IFNULL(AGEMONTH,'') = '' AND A.STATUS_AF <> '8' ") 'คำนวณหา AGEMONTH

        ' Looks up the weight band for the child's month age and sex. A weight above the chart's
        ' top band is matched to the level '5' row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_bmi_chart C ON(A.AGEMONTH = C.AGEMONTH AND B.SEX = C.SEX) ", " A.NLEVEL = C.NLEVEL ", " ((A.WEIGHT >= BW_MIN AND A.WEIGHT <= BW_MAX) OR (A.WEIGHT > BW_MAX AND C.NLEVEL = '5') AND IFNULL(A.NLEVEL,'') = '') AND A.STATUS_AF <> '8'  ") 'ค่า NLEVEL
        ' Same lookup against the height chart, storing the result in NLEVEL_2.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_height_chart C ON(A.AGEMONTH = C.AGEMONTH AND B.SEX = C.SEX) ", " A.NLEVEL_2 = C.NLEVEL ", " ((A.HEIGHT >= HEIGHT_MIN AND A.HEIGHT <= HEIGHT_MAX) OR (A.HEIGHT > HEIGHT_MAX AND C.NLEVEL = '5') AND IFNULL(A.NLEVEL_2,'') = '') AND A.STATUS_AF <> '8'  ") 'ค่า NLEVEL_2
        ' Weight-for-height is keyed by exact HEIGHT and sex rather than by age, and a weight past
        ' the top band maps to level '6'. NLEVEL_3 is the column the second count reads.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_bwh_chart C ON(A.HEIGHT = C.HEIGHT AND B.SEX = C.SEX) ", " A.NLEVEL_3 = C.NLEVEL ", " ((A.WEIGHT >= WEIGHT_MIN AND A.WEIGHT <= WEIGHT_MAX) OR (A.WEIGHT > WEIGHT_MAX AND C.NLEVEL = '6') AND IFNULL(A.NLEVEL_3,'') = '') AND A.STATUS_AF <> '8'  ") 'ค่า NLEVEL_3
        ' Clears every REMARK '1' before re-marking, so marks left from an earlier range do not
        ' leak into the counts below.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", "REMARK = '0'", " REMARK = '1'  ") 'ค่า REMARK

        ' Marks only each person's latest record overall, because the MAX subquery ignores the
        ' range. That record must also fall between the two picker dates, and the child must be
        ' 0–2 completed years old at the end date. Age is the year difference minus one when the
        ' end month-day precedes the birthday: end 20171001 and birth 20141015 give 3 - 1 = 2, so
        ' the child is kept. Picker 2560-10-01 becomes "2560" - 543 = 2017 plus "1001", i.e.
        ' 20171001.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "REMARK = '1'", " ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) AND (A.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        Dim C_COUNT1 As Integer = 0
        Dim C_COUNT2 As Integer = 0
        Dim C_COUNT3 As Integer = 0
        Dim PERCENTAGE1 As Double = 0
        Dim PERCENTAGE2 As Double = 0
        Dim GROUP1 As String = ""
        Dim GROUP2 As String = ""

        Dim ds1 As New DataSet
        Dim ds2 As New DataSet

        ' The LEFT JOIN keeps children with no nutrition rows in C_COUNT1. C_COUNT2 counts only
        ' those with a marked record whose own STATUS_AF is '1'.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN REMARK = '1' AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If ds1.Tables(0).Rows.Count > 0 Then
            C_COUNT1 = ds1.Tables(0).Rows(0)("C_COUNT1")
            C_COUNT2 = ds1.Tables(0).Rows(0)("C_COUNT2")
        End If

        ' The guard stops an empty population from causing a division by zero. For example, 45
        ' followed out of 60 gives 75, and converting the "0.00" string back to Double keeps two
        ' decimals.
        If C_COUNT1 > 0 Then
            Dim num2 As Double = (CDbl((C_COUNT2 * 100)) / C_COUNT1)
            PERCENTAGE1 = num2.ToString("0.00")
            XML_WRITE_GAUGE(PERCENTAGE1, 60, 80)
        End If

        ' C_COUNT2 is the divisor below, so with no followed child neither XML_WRITE_GAUGE2 nor
        ' XML_WRITE_NULL is called.
        If C_COUNT2 > 0 Then

            ' Counts followed children whose marked record has NLEVEL_3 '3', using the same age
            ' and residence filters. For example, 27 of 45 gives 60.00.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_nutrition A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 )  AND REMARK = '1' AND A.NLEVEL_3 = '3'  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
            If ds2.Tables(0).Rows.Count > 0 Then
                C_COUNT3 = ds2.Tables(0).Rows(0)("C_COUNT1")
                Dim num As Double = (CDbl((C_COUNT3 * 100)) / C_COUNT2)
                PERCENTAGE2 = num.ToString("0.00")
                XML_WRITE_GAUGE2(PERCENTAGE2, 50, 70)
            Else
                XML_WRITE_NULL()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Indicator for children under six. The population is those born after the end date shifted
    ''' back 543 years and then 6 more. The result is the share whose latest record falls in a
    ''' weight-for-height band at level '5' or '6'.
    ''' </summary>
    Private Sub kpi_boy_fat()

        tmpReportName = "ร้อยละของเด็กอายุ 0-5 ปี มีรูปร่างอ้วน (น้อยกว่าร้อยละ 15)"
        tmpCaption1 = "ร้อยละการดำเนินการติดตามภาวะโภขนาการ"
        tmpCaption2 = "ร้อยละของเด็กอายุ 0-5 ปี มีรูปร่างอ้วน"

        Dim C_COUNT1 As Integer = 0
        Dim C_COUNT2 As Integer = 0
        Dim C_COUNT3 As Integer = 0
        Dim PERCENTAGE1 As Double = 0
        Dim PERCENTAGE2 As Double = 0
        Dim GROUP1 As String = ""
        Dim GROUP2 As String = ""

        Dim ds1 As New DataSet
        Dim ds2 As New DataSet

        ' Cutoff example: picker 2560-10-01 becomes 2017-10-01, then 2011-10-01, so the filter is
        ' BIRTH > 20111001. C_COUNT2 counts children with any record on or after the start date,
        ' with no end-date bound.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH > " & DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd") & " )  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If ds1.Tables(0).Rows.Count > 0 Then
            C_COUNT1 = ds1.Tables(0).Rows(0)("C_COUNT1")
            C_COUNT2 = ds1.Tables(0).Rows(0)("C_COUNT2")
        End If

        If C_COUNT1 > 0 Then
            Dim num2 As Double = (CDbl((C_COUNT2 * 100)) / C_COUNT1)
            PERCENTAGE1 = num2.ToString("0.00")
            XML_WRITE_GAUGE(PERCENTAGE1, 60, 80)
        End If

        If C_COUNT2 > 0 Then

            ' Only the person's latest record counts, and it must be on or after the start date.
            ' The chart row needs the same height and sex and a weight above WEIGHT_MIN up to
            ' WEIGHT_MAX, so a weight equal to WEIGHT_MIN does not match.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_nutrition A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  (BIRTH > " & DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd") & " )  AND (A.PID, DATE_SERV) IN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition GROUP BY PID)  AND (A.WEIGHT,A.HEIGHT,SEX) IN(SELECT WEIGHT,HEIGHT,SEX FROM l_bwh_chart WHERE A.HEIGHT = HEIGHT AND (A.WEIGHT > WEIGHT_MIN AND A.WEIGHT <= WEIGHT_MAX) AND B.SEX = SEX AND (NLEVEL = '5' OR NLEVEL = '6') )  AND DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
            If ds2.Tables(0).Rows.Count > 0 Then
                C_COUNT3 = ds2.Tables(0).Rows(0)("C_COUNT1")
                Dim num As Double = (CDbl((C_COUNT3 * 100)) / C_COUNT2)
                PERCENTAGE2 = num.ToString("0.00")
                ' Of the three indicators, only this one sets tmpNeg, and it does so just before
                ' its XML_WRITE_GAUGE2 call.
                tmpNeg = True
                XML_WRITE_GAUGE2(PERCENTAGE2, 15, 50)
            Else
                XML_WRITE_NULL()
            End If
        End If


    End Sub


    ''' <summary>
    ''' Uses the same under-six population and follow-up count as kpi_boy_fat. The numerator is
    ''' children whose latest record, on or after the start date, has CHILDDEVELOP '1'.
    ''' </summary>
    Private Sub kpi_boy_develop5()

        tmpReportName = "ร้อยละของเด็กอายุ 0-5 ปี มีพัฒนาการสมวัย (มากกว่าร้อยละ 85)"
        tmpCaption1 = "ร้อยละการดำเนินการติดตามภาวะโภขนาการ"
        tmpCaption2 = "ร้อยละของเด็กอายุ 0-5 ปี มีพัฒนาการสมวัย"

        Dim C_COUNT1 As Integer = 0
        Dim C_COUNT2 As Integer = 0
        Dim C_COUNT3 As Integer = 0
        Dim PERCENTAGE1 As Double = 0
        Dim PERCENTAGE2 As Double = 0
        Dim GROUP1 As String = ""
        Dim GROUP2 As String = ""

        Dim ds1 As New DataSet
        Dim ds2 As New DataSet

        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH > " & DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd") & " )  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
        If ds1.Tables(0).Rows.Count > 0 Then
            C_COUNT1 = ds1.Tables(0).Rows(0)("C_COUNT1")
            C_COUNT2 = ds1.Tables(0).Rows(0)("C_COUNT2")
        End If

        If C_COUNT1 > 0 Then
            Dim num2 As Double = (CDbl((C_COUNT2 * 100)) / C_COUNT1)
            PERCENTAGE1 = num2.ToString("0.00")
            XML_WRITE_GAUGE(PERCENTAGE1, 60, 80)
        End If

        If C_COUNT2 > 0 Then

            ' CHILDDEVELOP is read straight from the stored row, so this count does not depend on
            ' the updates in kpi_kid_nutri.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1", "m_nutrition A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  (BIRTH > " & DateTimePicker2.Value.AddYears(-543).AddYears(-6).ToString("yyyyMMdd") & " )  AND (A.PID, DATE_SERV) IN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition GROUP BY PID)   AND CHILDDEVELOP = '1'  AND DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")
            If ds2.Tables(0).Rows.Count > 0 Then
                C_COUNT3 = ds2.Tables(0).Rows(0)("C_COUNT1")
                Dim num As Double = (CDbl((C_COUNT3 * 100)) / C_COUNT2)
                PERCENTAGE2 = num.ToString("0.00")
                XML_WRITE_GAUGE2(PERCENTAGE2, 50, 85)
            Else
                XML_WRITE_NULL()
            End If
        End If


    End Sub


End Class
