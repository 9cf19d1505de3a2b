' Builds the KPI and drug-usage charts for frmKpi. Each private method first sets the shared
' tmpReportName caption. It then runs one or two aggregate queries through
' ClsBusiness.Lc_Business.SELECT_TABLE and passes the result to an XML writer. The drug methods
' look at a one-month window ending at DateTimePicker2 and send the top ten rows to
' XML_WRITE_MULTI3. The kpi methods turn a target count and a result count into a percentage for
' XML_WRITE_GAUGE. Picker dates are shifted back 543 years (the Thai Buddhist-era offset) and
' written as yyyyMMdd numbers to compare with stored date columns, and a method whose query gives
' no rows or a zero target calls XML_WRITE_NULL instead.
Imports FenvaTro.ClsConnectDb
Imports FenvaTro.ClsPublic

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Ranks drugs by total dispensed AMOUNT. The caption shows the window in picker years, while
    ''' the query converts both ends to the stored calendar. The three drug methods share the same
    ''' query text and differ only in ORDER BY.
    ''' </summary>
    Private Sub drug_10_amount_month()
        tmpReportName = "แผนภูมิแสดงจำนวนการใช้ยา 10 ลำดับแรก" & "<br>ข้อมูลตั้งแต่ " & DateTimePicker2.Value.AddMonths(-1).ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")

        Dim DataSet As New DataSet
        ' VALUE2 and VALUE3 are total cost and total sales, each unit value times AMOUNT. MySQL
        ' FORMAT(x,2) adds thousands separators and REPLACE strips them, so 12345.6 becomes
        ' "12,345.60" and then "12345.60". The upper bound is built by string arithmetic: for
        ' picker text 25670315, "2567" minus 543 gives 2024 and "0315" is appended, giving
        ' 20240315. GROUP BY A.DIDSTD gives one row per drug, and LIMIT 10 keeps the largest.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3", "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) ", " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") & " AND DATE_SERV <= " & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' GROUP BY A.DIDSTD  ORDER BY SUM(A.AMOUNT) DESC LIMIT 10 ")

        ' Falls back to the empty-chart writer when no drug has matching rows in the window.
        If DataSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DataSet, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Same query as drug_10_amount_month, but drugs are ranked by total cost, so a different ten
    ''' may appear while the three value columns keep their meaning.
    ''' </summary>
    Private Sub drug_10_cost_month()
        tmpReportName = "แผนภูมิแสดงจำนวนมูลค่าทุน 10 ลำดับแรก" & "<br>ข้อมูลตั้งแต่ " & DateTimePicker2.Value.AddMonths(-1).ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")

        Dim DataSet As New DataSet
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3", "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) ", " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") & " AND DATE_SERV <= " & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' GROUP BY A.DIDSTD  ORDER BY SUM(A.DRUGCOST*A.AMOUNT) DESC LIMIT 10 ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DataSet, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Same query again, ranked by total sales value (DRUGPRICE times AMOUNT).
    ''' </summary>
    Private Sub drug_10_price_month()
        tmpReportName = "แผนภูมิแสดงจำนวนมูลค่าขาย 10 ลำดับแรก" & "<br>ข้อมูลตั้งแต่ " & DateTimePicker2.Value.AddMonths(-1).ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
        Dim DataSet As New DataSet
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3", "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) ", " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") & " AND DATE_SERV <= " & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' GROUP BY A.DIDSTD  ORDER BY SUM(A.DRUGPRICE*A.AMOUNT) DESC LIMIT 10 ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DataSet, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Compares mothers with a labor record against those with at least three postnatal rows. Both
    ''' queries filter BDATE from two months after DateTimePicker1, converted to the stored
    ''' calendar.
    ''' </summary>
    Private Sub kpi_postnatal()
        tmpReportName = "ร้อยละของหญิงหลังคลอดได้รับการดูแลครบ 3 ครั้ง ตามเกณฑ์ (ไม่น้อยกว่าร้อยละ 65)"
        ' The counters start at zero, so a query that returns no rows leaves c_target at 0 and
        ' leads to the null chart.
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet
        ' The target is a single count of distinct mothers (PID) in m_labor.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_labor", " WHERE BDATE >= " & DateTimePicker1.Value.AddMonths(2).AddYears(-543).ToString("yyyyMMdd") & "  AND STATUS_AF = '1' ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim DataSet2 As New DataSet
        ' GROUP BY PID with HAVING returns one row per mother with three or more distinct
        ' postnatal rows, so the result is the number of rows, not a column value.
        DataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(ROWID))", "m_postnatal", " WHERE BDATE >= " & DateTimePicker1.Value.AddMonths(2).AddYears(-543).ToString("yyyyMMdd") & "  AND STATUS_AF = '1' GROUP BY PID HAVING COUNT(DISTINCT(ROWID)) >=3 ")

        If DataSet2.Tables(0).Rows.Count > 0 Then
            ' Mothers with 3, 4 and 2 rows give two groups, so c_result is 2.
            c_result = DataSet2.Tables(0).Rows.Count
        Else
            c_result = 0
        End If


        ' A zero target would divide by zero, so the gauge is drawn only when the target has at
        ' least one person.
        If c_target > 0 Then
            ' The / operator on Integers yields a Double, so 13 of 20 gives 65. Formatting with
            ' "0.00" and assigning back rounds to two decimals, so 2 of 3 gives 66.67.
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 45 and 65; the upper value matches the percentage named in the
            ' caption.
            XML_WRITE_GAUGE(kpi_value, 45, 65)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_child_develop()
        tmpReportName = "ร้อยละของเด็ก 0-2 ปี ที่ได้รับการตรวจพัฒนาการตามวัย (ไม่น้อยกว่าร้อยละ 80)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet
        ' AddYears(-545) combines the 543-year shift with two years back, so BIRTH must fall
        ' within two years of DateTimePicker2: 25670315 gives 20220315. The population is further
        ' filtered by DISCHARGE, STATUS_AF and TYPEAREA 1 or 3.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE BIRTH >= " & DateTimePicker2.Value.AddYears(-545).ToString("yyyyMMdd") & " AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim DataSet2 As New DataSet
        ' Same population joined to m_nutrition. A child counts once, through DISTINCT, when any
        ' of their nutrition rows has a non-empty CHILDDEVELOP; IFNULL treats NULL as empty.
        DataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS  C_COUNT", "m_person A JOIN m_nutrition B ON(A.PID = B.PID) ", " WHERE BIRTH >= " & DateTimePicker2.Value.AddYears(-545).ToString("yyyyMMdd") & "  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND B.ROWID IS NOT NULL AND IFNULL(CHILDDEVELOP,'') <> '' ")

        If DataSet2.Tables(0).Rows.Count > 0 Then
            c_result = DataSet2.Tables(0).Rows(0)("C_COUNT")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 60 and 80.
            XML_WRITE_GAUGE(kpi_value, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_child_milk()
        tmpReportName = "ร้อยละของเด็ก 0-6 เดือน ที่กินนมแม่อย่างเดียว (ไม่น้อยกว่าร้อยละ 50)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet
        ' The window is six months back from DateTimePicker2 in the stored calendar, so 25670315
        ' gives 20230915.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-6).ToString("yyyyMMdd") & " AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim DataSet2 As New DataSet
        ' Counts children from the same population who have any m_nutrition row with FOOD equal to
        ' '1'.
        DataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS  C_COUNT", "m_person A JOIN m_nutrition B ON(A.PID = B.PID) ", " WHERE BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-6).ToString("yyyyMMdd") & "  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND B.ROWID IS NOT NULL AND IFNULL(FOOD,'') = '1' ")

        If DataSet2.Tables(0).Rows.Count > 0 Then
            c_result = DataSet2.Tables(0).Rows(0)("C_COUNT")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 25 and 50.
            XML_WRITE_GAUGE(kpi_value, 25, 50)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_work_breast()
        tmpReportName = "ร้อยละของสตรี 30 - 60 ปี ที่มีการตรวจเต้านมด้วยตนเอง (ไม่น้อยกว่าร้อยละ 80)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet

        ' One query yields both counts. The LEFT JOIN keeps every woman, and C_COUNT1 counts them
        ' all. The CASE returns NULL unless the n_breast row is dated on or after DateTimePicker1
        ' and is active, so C_COUNT2 counts only women with such a row. Age at DateTimePicker2 is
        ' the year difference minus 1 when the reference month-day falls before the birth
        ' month-day: born 19900601 with reference 20240315 gives 34 - 1 = 33, which is inside 30
        ' to 60.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & ((DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN n_breast B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND ((DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=30 AND  (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & ((DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 60)  AND DISCHARGE = '9' AND SEX = '2' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5')  ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            ' Both counts come from the same row, so an empty result leaves both at zero and leads
            ' to the null chart.
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT1")
            c_result = DataSet.Tables(0).Rows(0)("C_COUNT2")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 60 and 80.
            XML_WRITE_GAUGE(kpi_value, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_work_cervix()
        tmpReportName = "ร้อยละของสตรี 30 - 60 ปี ที่มีการตรวจคัดกรองมะเร็งปากมดลูก สะสม 5 ปี (ไม่น้อยกว่าร้อยละ 80)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet
        ' Ages 30 to 60 are expressed as an inclusive BIRTH range between 60 and 30 years before
        ' DateTimePicker2, after the 543-year shift.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-60).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-30).ToString("yyyyMMdd") & ") AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3'  OR TYPEAREA = '5')  ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim DataSet2 As New DataSet

        ' A woman in the same population counts when her PID appears in either subquery within
        ' five years of DateTimePicker2. One subquery matches an outpatient diagnosis coded Z014
        ' or Z124, the other any n_breast row. Because the outer count is DISTINCT over m_person,
        ' she counts once however many rows match.
        DataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-60).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-30).ToString("yyyyMMdd") & ") AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND (PID IN(SELECT PID FROM m_diagnosis_opd WHERE (DIAGCODE = 'Z014' OR DIAGCODE = 'Z124') AND DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & " ) OR PID IN(SELECT PID FROM n_breast WHERE DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & ") ) ")

        If DataSet2.Tables(0).Rows.Count > 0 Then
            c_result = DataSet2.Tables(0).Rows(0)("C_COUNT")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 60 and 80.
            XML_WRITE_GAUGE(kpi_value, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_work_ncd()
        tmpReportName = "ร้อยละของประชาชนอายุ 15 ปีขึนไปได้รับการคัดกรองเบาหวานและความดันโลหิตสูง (ไม่น้อยกว่าร้อยละ 90)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet

        ' Same one-query pattern as kpi_work_breast, using m_ncdscreen. C_COUNT1 is everyone born
        ' at least 15 years before DateTimePicker2. C_COUNT2 is those with an active screening row
        ' dated from DateTimePicker1 onward.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN DATE_SERV >= " & ((DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd") & " )  AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT1")
            c_result = DataSet.Tables(0).Rows(0)("C_COUNT2")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 60 and 80.
            XML_WRITE_GAUGE(kpi_value, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_work_women()
        tmpReportName = "ร้อยละของหญิงวัยเจริญพันธุ์ที่อยู่กินกับสามีได้รับการวางแผนครอบครัว (ไม่น้อยกว่าร้อยละ 80)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet

        ' Same pattern as kpi_work_ncd, restricted to SEX '2' and MSTATUS '2'. The date checked is
        ' the first eight characters of D_UPDATE, read as yyyyMMdd against the DateTimePicker1
        ' bound.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN SUBSTR(B.D_UPDATE,1,8) >= " & ((DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.STATUS_AF = '1' THEN B.PID END )) AS C_COUNT2", "m_person A LEFT JOIN m_women B ON(A.PID = B.PID)", " WHERE A.STATUS_AF = '1' AND  (BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-15).ToString("yyyyMMdd") & " )  AND DISCHARGE = '9' AND SEX = '2' AND MSTATUS = '2' AND (TYPEAREA = '1' OR TYPEAREA = '3') ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT1")
            c_result = DataSet.Tables(0).Rows(0)("C_COUNT2")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 60 and 80.
            XML_WRITE_GAUGE(kpi_value, 60, 80)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    Private Sub kpi_mmr()
        tmpReportName = "ร้อยละของเด็ก 1 ปีที่ได้รับวัคซีนป้องกันโรคหัด (MMR) (ไม่น้อยกว่าร้อยละ 95)"
        Dim c_target As Integer = 0
        Dim c_result As Integer = 0
        Dim kpi_value As Double = 0

        Dim DataSet As New DataSet

        ' The target is children born between two years and one year before DateTimePicker2, both
        ' bounds inclusive after the 543-year shift, so 25670315 gives 20220315 to 20230315.
        DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-1).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")

        If DataSet.Tables(0).Rows.Count > 0 Then
            c_target = DataSet.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim DataSet2 As New DataSet

        ' Counts distinct children in that range with an m_epi row whose VACCINETYPE is '061'. The
        ' inner JOIN drops children with no m_epi rows.
        DataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(B.PID)) AS  C_COUNT", "m_person A JOIN m_epi B ON(A.PID = B.PID) ", " WHERE (BIRTH >= " & DateTimePicker2.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-1).ToString("yyyyMMdd") & " )  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND B.ROWID IS NOT NULL AND VACCINETYPE = '061' ")

        If DataSet2.Tables(0).Rows.Count > 0 Then
            c_result = DataSet2.Tables(0).Rows(0)("C_COUNT")
        End If


        If c_target > 0 Then
            kpi_value = ((c_result * 100) / c_target)
            kpi_value = kpi_value.ToString("0.00")

            ' Gauge bounds are 75 and 95.
            XML_WRITE_GAUGE(kpi_value, 75, 95)
        Else
            XML_WRITE_NULL()
        End If
    End Sub


End Class
