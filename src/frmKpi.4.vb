' Builds chart data for a set of reports on outpatient drug use and diagnoses. Each Sub sets a
' title in tmpReportName and assembles SQL field, table and WHERE/GROUP/ORDER text. It runs that
' text through ClsBusiness.Lc_Business.SELECT_TABLE and passes the returned DataSet to an
' XML_WRITE_MULTI writer along with series captions, or calls XML_WRITE_NULL when the first table
' has no rows. Date bounds come from DateTimePicker1 and DateTimePicker2, whose year is reduced by
' 543 so it can be compared with the yyyyMMdd DATE_SERV numbers. Every query counts only rows with
' STATUS_AF = '1', and every result names its columns LABEL, VALUE1, VALUE2 and sometimes VALUE3.
Imports FenvaTro.ClsBusiness

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quality Assurance thai drug
    ''' </summary>
    Private Sub thai_drug()

        ' Splits distinct visits (SEQ) by month. VALUE2 counts visits with at least one drug whose
        ' DIDSTD starts with 4, VALUE1 counts the rest, and VALUE3 gives VALUE2 as a percentage of
        ' all visits with two decimals. For example, 200 visits of which 50 have such a drug give
        ' 150, 50 and 25.00.
        tmpReportName = "กราฟแสดงจำนวนครั้งร้อยละการให้บริการแพทย์แผนไทย (ยา) รายเดือน"
        Dim ds As New DataSet
        Dim bc As ClsBusiness = ClsBusiness.Lc_Business

        ' LABEL is the month name followed by the DATE_SERV year plus 543, so a 2023 row is
        ' labelled with its month name and 2566.
        Dim strFields As String = "CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,COUNT(DISTINCT(SEQ)) - COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) AS VALUE2,FORMAT((COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) *100)/COUNT(DISTINCT(SEQ)),2) AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        ' Each bound is the picker year minus 543 followed by the picker's MMdd, so a
        ' DateTimePicker1 of 2566-10-01 gives 20231001 for a numeric comparison with DATE_SERV.
        ' Grouping uses only the month digits, so a range longer than a year puts the same month
        ' of different years into one row.
        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )" _
                                & " AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,5,2) " _
                                & "ORDER BY DATE_SERV "

        ds = bc.SELECT_TABLE(strFields, strTable, strWhere)
        ' Only Tables(0) of the DataSet is read, and its row count decides between the chart
        ' writer and XML_WRITE_NULL.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(ds, "ใช้ยาแผนปัจจุบันอย่างเดียว", "ใช้ยาแพทย์แผยไทย", _
                                 "ร้อยละการใช้ยาแพทย์แผนไทย", "", "จำนวน (ครั้ง)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If

    End Sub
    ''' <summary>
    ''' Quality Assurance thai drug price
    ''' </summary>
    Private Sub thai_drug_price()

        ' Uses the same range, monthly grouping and DIDSTD prefix split as thai_drug, but sums
        ' AMOUNT*DRUGCOST instead of counting visits. VALUE2 is the value for DIDSTD starting with
        ' 4, VALUE1 the remainder, and VALUE3 the percentage share of the first.
        tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) รายเดือน"
        Dim ds As New DataSet
        Dim bc As ClsBusiness = ClsBusiness.Lc_Business

        ' FORMAT inserts thousands separators, and REPLACE removes them so that 12,345.60 reaches
        ' the writer as 12345.60. A month with no DIDSTD starting with 4 makes the CASE sum NULL,
        ' so VALUE1, VALUE2 and VALUE3 come out NULL for that month.
        Dim strFields As String = "CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,REPLACE(FORMAT(SUM(AMOUNT*DRUGCOST) - SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END),2),',','') AS VALUE1,REPLACE(FORMAT(SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END),2),',','') AS VALUE2,FORMAT((SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END) *100)/SUM(AMOUNT*DRUGCOST),2) AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )" _
                                & " AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,5,2) " _
                                & "ORDER BY DATE_SERV "

        ds = bc.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(ds, "ยาแผนปัจจุบันอย่างเดียว", "ยาแพทย์แผยไทย", _
                                 "ร้อยละมูลค่ายาแพทย์แผนไทย", "", "จำนวน (บาท)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    ''' <summary>
    ''' Quality Assurance thai drug all
    ''' </summary>
    Private Sub thai_drug_all()

        ' Gives the same visit split as thai_drug, but grouped by year instead of month. The group
        ' key and label are the DATE_SERV year plus 543 plus the ADD_YEAR column, so rows of one
        ' calendar year with different ADD_YEAR values land in different year groups.
        tmpReportName = "กราฟแสดงร้อยละการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ"
        Dim nInt1 As Int32 = 0
        Dim nInt2 As Int32 = 0
        Dim ds As New DataSet

        Dim strFields As String = "CONCAT('ปีงบประมาณ',SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR) AS LABEL,COUNT(DISTINCT(SEQ)) - COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) AS VALUE2,FORMAT((COUNT(DISTINCT(CASE WHEN DIDSTD LIKE '4%' THEN SEQ END)) *100)/COUNT(DISTINCT(SEQ)),2) AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        ' Sets only a lower bound: DateTimePicker1 moved back 543 years and then 3 more, so
        ' 2566-10-01 gives 20201001. All later data is included, and DateTimePicker2 is not used.
        Dim strWhere As String = " WHERE DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd") _
                                & "  AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR " _
                                & " ORDER BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR  "
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(ds, "ใช้ยาแผนปัจจุบันอย่างเดียว", "ใช้ยาแพทย์แผยไทย", _
                                 "ร้อยละการใช้ยาแพทย์แผนไทย", "", "จำนวน (ครั้ง)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If

    End Sub
    ''' <summary>
    ''' Quality Assurance thai drug all price
    ''' </summary>
    Private Sub thai_drug_all_price()

        ' Gives the per-year version of thai_drug_price, using the same ADD_YEAR year key as
        ' thai_drug_all and the same comma stripping on the value sums.
        tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ"
        Dim ds As New DataSet

        Dim strFields As String = "CONCAT('ปีงบประมาณ',SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR) AS LABEL,REPLACE(FORMAT(SUM(AMOUNT*DRUGCOST) - SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END),2),',','') AS VALUE1,REPLACE(FORMAT(SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END),2),',','') AS VALUE2,FORMAT((SUM(CASE WHEN DIDSTD LIKE '4%' THEN AMOUNT*DRUGCOST END) *100)/SUM(AMOUNT*DRUGCOST),2) AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        ' Uses the same open-ended window as thai_drug_all, starting three years before
        ' DateTimePicker1 shifted back 543 years.
        Dim strWhere As String = " WHERE DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd") _
                                & "  AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR " _
                                & " ORDER BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(ds, "ยาแผนปัจจุบันอย่างเดียว", "ยาแพทย์แผยไทย", _
                                 "ร้อยละมูลค่ายาแพทย์แผนไทย", "", "จำนวน (บาท)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If

    End Sub
    ''' <summary>
    ''' Quality Assurance อันดับโรค opd visit
    ''' </summary>
    Private Sub op10(ByVal str1 As String)

        ' Joins the five ClsICD fragments and the end fragment into one text and wraps it in
        ' parentheses inside the WHERE clause, so together they must form a complete condition.
        Dim strDiag As String = ""
        strDiag = ClsICD.strICD10_1 & ClsICD.strICD10_2 & ClsICD.strICD10_3 & ClsICD.strICD10_4 & ClsICD.strICD10_5 & ClsICD.strICD10_End
        tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนที่มารับบริการผู้ป่วยนอก " & str1 & " อันดับ"
        Dim ds As New DataSet

        ' VALUE1 counts diagnosis rows per DIAGCODE and VALUE2 counts distinct PID. Because of the
        ' LEFT JOIN, a code missing from l_icd10 still appears, with a NULL label.
        Dim strFields As String = "DESC_ENG AS LABEL,COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2"
        Dim strTable As String = "m_diagnosis_opd A " & _
                                    "LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) "

        ' str1 serves both as the count in the title and as the LIMIT. If it does not parse as an
        ' integer, nLimit stays 0, LIMIT 0 returns no rows, and the result ends in XML_WRITE_NULL.
        Dim nLimit As Integer = 0
        Integer.TryParse(str1, nLimit)

        ' Ordering by VALUE1 descending before LIMIT keeps the diagnoses with the most rows, for
        ' example the top 10 when str1 is "10".
        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND STATUS_AF = '1' AND (" & strDiag & ") GROUP BY A.DIAGCODE " _
                                & "ORDER BY VALUE1 DESC LIMIT " & nLimit & ""

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Quality Assurance กลุ่มโรค
    ''' </summary>
    Private Sub opvisit_504()

        Dim strDiag As String = ""
        strDiag = ClsICD.strICD10_1 & ClsICD.strICD10_2 & ClsICD.strICD10_3 & ClsICD.strICD10_4 & ClsICD.strICD10_5 & ClsICD.strICD10_End
        tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนจำแนกตามกลุ่มโรค"
        Dim ds As New DataSet

        ' Rows are counted per group of l_icd_grp21 through l_icd10 codes. The WHERE tests on
        ' DATE_SERV and STATUS_AF drop groups with no matching diagnoses, so only groups with
        ' visits in the range appear.
        Dim strFields As String = "A.ICD AS LABEL,COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2"
        Dim strTable As String = "l_icd_grp21 A " & _
                                  "LEFT JOIN l_icd10 B ON(A.ICD_GROUP = B.GROUP21) " & _
                                  "LEFT JOIN m_diagnosis_opd C ON(B.CODE = C.DIAGCODE) "

        ' ICD_GROUP+0 sorts the group key numerically, so group 10 follows 9 rather than 1.
        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND STATUS_AF = '1' AND (" & strDiag & ") " _
                                & " GROUP BY ICD_GROUP,A.ICD,A.DESC_R ORDER BY ICD_GROUP+0"

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Quality Assurance จำนวนผู้ป่วยโรค
    ''' </summary>
    Private Sub op_surveil(ByVal str1 As String, ByVal str2 As String)

        tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรค " & str2
        Dim ds As New DataSet

        ' VALUE1 counts distinct PID in the year before the DateTimePicker1 date, and VALUE2
        ' counts those from that date onward with no upper bound. With DateTimePicker1 at
        ' 2566-10-01, the first window runs from 20221001 up to but excluding 20231001, and the
        ' second starts at 20231001.
        Dim strFields As String = "MONTH_ID, MONTH_NAME AS LABEL,COUNT(DISTINCT(CASE WHEN (DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-1).ToString("yyyyMMdd") _
                                & " AND DATE_SERV < " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                & ") THEN PID END)) VALUE1,COUNT(DISTINCT(CASE WHEN (DATE_SERV >= " _
                                & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                & " ) THEN PID END)) VALUE2"
        ' Rows are months of l_month matched on the month digits of DATE_SERV, so the same month
        ' from both windows shares one row and is split only by the CASE expressions.
        Dim strTable As String = "l_month A " & _
                                "LEFT JOIN m_diagnosis_opd B ON(A.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        ' str1 is inserted as raw SQL and must be a complete condition. The STATUS_AF test drops
        ' months that have no diagnosis rows, despite the LEFT JOIN. A.ROWID+0 orders the months
        ' numerically by that column.
        Dim strWhere As String = " WHERE STATUS_AF = '1' AND " & str1 & " GROUP BY MONTH_ID ORDER BY A.ROWID+0 "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ' The series captions are the DateTimePicker1 year and the following year, for example
            ' 2566 for VALUE1 and 2567 for VALUE2.
            XML_WRITE_MULTI(ds, DateTimePicker1.Value.ToString("yyyy"), DateTimePicker1.Value.AddYears(1).ToString("yyyy"), "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' รายปี การใช้ยาและเวชภัณฑ์มูลค่าทุนและมูลค่าขาย
    ''' </summary>
    Private Sub drug_price_year()

        ' Gives cost (AMOUNT*DRUGCOST) in VALUE1 and sale value (AMOUNT*DRUGPRICE) in VALUE2 per
        ' year key of DATE_SERV year plus 543 plus ADD_YEAR. It uses the same open-ended
        ' three-year window as thai_drug_all, with commas stripped from the formatted sums.
        tmpReportName = "แผนภูมิแสดงมูลค่าการใช้ยาและเวชภัณฑ์ แยกตามปีงบประมาณ"
        Dim nInt1 As Int32 = 0
        Dim nInt2 As Int32 = 0
        Dim ds As New DataSet

        Dim strFields As String = "CONCAT('ปีงบประมาณ',SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR) AS LABEL,REPLACE(FORMAT(SUM(AMOUNT*DRUGCOST),2),',','') AS VALUE1,REPLACE(FORMAT(SUM(AMOUNT*DRUGPRICE),2),',','') AS VALUE2"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        Dim strWhere As String = " WHERE DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd") _
                                & "  AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR " _
                                & " ORDER BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR "
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ราคาทุน", "ราคาขาย", "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' รายเดือน การใช้ยาและเวชภัณฑ์มูลค่าทุนและมูลค่าขาย
    ''' </summary>
    Private Sub drug_price_month()

        ' Gives monthly cost and sale value within the two-picker range. Grouping is on month
        ' digits only, as in thai_drug, so a range longer than a year merges the same month of
        ' different years.
        tmpReportName = "แผนภูมิแสดงมูลค่าการใช้ยาและเวชภัณฑ์ แยกรายเดือน"
        Dim ds As New DataSet

        Dim strFields As String = "CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,REPLACE(FORMAT(SUM(AMOUNT*DRUGCOST),2),',','') AS VALUE1,REPLACE(FORMAT(SUM(AMOUNT*DRUGPRICE),2),',','') AS VALUE2"
        Dim strTable As String = "m_drug_opd A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))"

        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND STATUS_AF = '1' " _
                                & " GROUP BY SUBSTR(DATE_SERV,5,2) " _
                                & "ORDER BY DATE_SERV "


        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ราคาทุน", "ราคาขาย", "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' รายวัน การใช้ยาและเวชภัณฑ์มูลค่าทุนและมูลค่าขาย
    ''' </summary>
    Private Sub drug_price_day()

        ' The title shows the DateTimePicker2 dates as they stand and one month earlier, while the
        ' query shifts the same dates back 543 years.
        tmpReportName = "แผนภูมิแสดงมูลค่าการใช้ยาและเวชภัณฑ์ ย้อนหลัง 1 เดือน<br>ข้อมูลตั้งแต่ " & DateTimePicker2.Value.AddMonths(-1).ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
        Dim ds As New DataSet

        ' LABEL is day/month/ followed by the DATE_SERV year plus 543, with one row per DATE_SERV
        ' day.
        Dim strFields As String = "CONCAT(SUBSTR(DATE_SERV,7,2),'/',SUBSTR(DATE_SERV,5,2),'/',SUBSTR(DATE_SERV,1,4)+543) AS LABEL,REPLACE(FORMAT(SUM(AMOUNT*DRUGCOST),2),',','') AS VALUE1,REPLACE(FORMAT(SUM(AMOUNT*DRUGPRICE),2),',','') AS VALUE2"
        Dim strTable As String = "m_drug_opd A "

        ' The window runs from one month before DateTimePicker2 through DateTimePicker2, both ends
        ' included, so 2566-03-15 gives 20230215 to 20230315. Days with no rows are absent rather
        ' than shown as zero.
        Dim strWhere As String = " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") _
                                & " AND DATE_SERV <= " & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                & " ) " _
                                & " AND STATUS_AF = '1' " _
                                & " GROUP BY DATE_SERV " _
                                & "ORDER BY DATE_SERV "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ราคาทุน", "ราคาขาย", "")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' ราย 10 ลำดับ จำนวนการใช้ยาและเวชภัณฑ์มูลค่าทุนและมูลค่าขาย
    ''' </summary>
    Private Sub drug_10_amount()

        ' For each DIDSTD, VALUE1 is the total AMOUNT, VALUE2 the cost and VALUE3 the sale value.
        ' The three top-10 Subs share these fields and differ only in the ORDER BY that ranks
        ' them.
        tmpReportName = "แผนภูมิแสดงจำนวนการใช้ยา 10 ลำดับแรก<br>ข้อมูลตั้งแต่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
        Dim ds As New DataSet

        Dim strFields As String = "B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3"
        ' The inner join to l_drugprice leaves out DIDSTD values that have no entry there, and
        ' LIMIT 10 applies after ranking by total AMOUNT.
        Dim strTable As String = "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) "

        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND A.STATUS_AF = '1'" _
                                & " GROUP BY A.DIDSTD " _
                                & " ORDER BY SUM(A.AMOUNT) DESC" _
                                & " LIMIT 10 "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ' XML_WRITE_MULTI3 takes one caption for each of VALUE1, VALUE2 and VALUE3.
            XML_WRITE_MULTI3(ds, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' ราย 10 ลำดับ มูลค่าทุนการใช้ยาและเวชภัณฑ์
    ''' </summary>
    Private Sub drug_10_cost()

        ' Ranks drugs by total cost, SUM(DRUGCOST*AMOUNT), and keeps the first 10. It uses the
        ' same columns, join and range as drug_10_amount.
        tmpReportName = "แผนภูมิแสดงจำนวนมูลค่าทุน 10 ลำดับแรก<br>ข้อมูลตั้งแต่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
        Dim ds As New DataSet

        Dim strFields As String = "B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) "

        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND A.STATUS_AF = '1'" _
                                & " GROUP BY A.DIDSTD " _
                                & " ORDER BY SUM(A.DRUGCOST*A.AMOUNT) DESC " _
                                & "LIMIT 10 "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(ds, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' ราย 10 ลำดับ มูลค่าขายการใช้ยาและเวชภัณฑ์
    ''' </summary>
    Private Sub drug_10_price()

        ' Ranks drugs by total sale value, SUM(DRUGPRICE*AMOUNT), and keeps the first 10. It uses
        ' the same columns, join and range as drug_10_amount.
        tmpReportName = "แผนภูมิแสดงจำนวนมูลค่าขาย 10 ลำดับแรก<br>ข้อมูลตั้งแต่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
        Dim ds As New DataSet

        Dim strFields As String = "B.DNAME AS LABEL,SUM(A.AMOUNT) AS VALUE1,REPLACE(FORMAT(SUM(A.DRUGCOST*A.AMOUNT),2),',','') AS VALUE2,REPLACE(FORMAT(SUM(A.DRUGPRICE*A.AMOUNT),2),',','') AS VALUE3"
        Dim strTable As String = "m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) "

        Dim strWhere As String = " WHERE (DATE_SERV >= " & CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " _
                                & CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4), Double) - 543 _
                                & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " _
                                & " AND A.STATUS_AF = '1'" _
                                & " GROUP BY A.DIDSTD " _
                                & " ORDER BY SUM(A.DRUGPRICE*A.AMOUNT) DESC " _
                                & "LIMIT 10 "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(ds, "จำนวน", "มูลค่าทุน", "มูลค่าขาย")

        Else
            XML_WRITE_NULL()
        End If
    End Sub
End Class
