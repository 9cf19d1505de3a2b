' Builds the dashboard charts and KPI figures for this form, one private routine per chart, and
' each follows the same path. It sets the shared tmpReportName field to the chart title, runs one
' query through ClsBusiness.Lc_Business.SELECT_TABLE (select list, table or join expression,
' trailing WHERE/GROUP/ORDER clause), then hands the DataSet to the matching XML_WRITE_SINGLE,
' XML_WRITE_MULTI, XML_WRITE_MULTI3 or XML_WRITE_GAUGE helper, or calls XML_WRITE_NULL when no row
' came back. The data-check routines also fill the r_check43 table and read it back, while the
' outpatient routines take their date range from DateTimePicker1 and DateTimePicker2 and splice
' the shared vICD10OP condition into their SQL.
Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes one overall figure across all tables listed in l_configcheck: the share of rows
    ''' whose STATUS_AF is not '0', among rows whose STATUS_AF is not '8', shown as a gauge.
    ''' </summary>
    Private Sub my_01()
        tmpReportName = "ร้อยละผลการตรวจสอบข้อมูล"
        Dim DtSet, DtSet2 As DataSet
        Dim tmp_date, tmpTable As String
        Dim x As Double
        Dim chk_value1, chk_value2, i As Integer

        tmp_date = ClsBusiness.Lc_Business.MySQL_Sysdate()
        tmpTable = ""
        chk_value1 = 0
        chk_value2 = 0
        i = 0
        x = 0

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_check43")
        ' Grouping by M_TABLE yields each configured table name once, so no table is counted twice
        ' even if l_configcheck lists it on several rows.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")
        For i = 0 To DtSet.Tables(0).Rows.Count - 1
            ' Stored names lack the "m_" prefix, so it is added here to reach the real table, e.g.
            ' "person" becomes "m_person".
            tmpTable = "m_" & DtSet.Tables(0).Rows(i).Item("M_TABLE")
            ' IFNULL keeps N_COUNT at 0 instead of NULL when the table has no qualifying rows, so
            ' the running sums below stay numeric.
            DtSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,IFNULL(SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0  END),0) AS N_COUNT", tmpTable, " WHERE STATUS_AF <> '8'  ")
            If DtSet2.Tables(0).Rows.Count > 0 Then
                chk_value1 = chk_value1 + DtSet2.Tables(0).Rows(0).Item("C_COUNT")
                chk_value2 = chk_value2 + DtSet2.Tables(0).Rows(0).Item("N_COUNT")
            End If

        Next

        ' With no rows in any table the ratio would divide by zero, so that case shows the empty
        ' chart instead.
        If chk_value1 > 0 Then
            ' Worked example: 200 rows in total with 30 at STATUS_AF '0' gives x = 30 * 100 / 200
            ' = 15.
            x = CDbl(chk_value2 * 100 / chk_value1)
            Dim y As Double
            ' x is rounded to two decimals before subtracting, so the gauge shows the complement,
            ' e.g. 100 - 15.00 = 85.
            y = 100.0 - CDbl(x.ToString("0.00"))
            XML_WRITE_GAUGE(y, 50, 75)
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    ''' <summary>
    ''' Per-table version of my_01: stores each table's totals in r_check43, then charts pass and
    ''' fail percentages for every table side by side.
    ''' </summary>
    Private Sub my_02()

        tmpReportName = "ร้อยละผลการตรวจสอบข้อมูล แยกรายแฟ้ม"
        Dim DtSet, DtSet2, DtSet3 As DataSet
        Dim tmp_date, tmpTable As String
        Dim x As Double
        Dim chk_value1, chk_value2, t_value1, t_value2, i As Integer

        tmp_date = ClsBusiness.Lc_Business.MySQL_Sysdate()
        tmpTable = ""
        chk_value1 = 0
        chk_value2 = 0
        t_value1 = 0
        t_value2 = 0
        i = 0
        x = 0

        ' r_check43 is emptied first so the read-back below sees only rows inserted by this run.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_check43")
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")
        For i = 0 To DtSet.Tables(0).Rows.Count - 1
            tmpTable = "m_" & DtSet.Tables(0).Rows(i).Item("M_TABLE")
            DtSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,IFNULL(SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0  END),0) AS N_COUNT", tmpTable, " WHERE STATUS_AF <> '8'  ")
            If DtSet2.Tables(0).Rows.Count > 0 Then
                chk_value1 = chk_value1 + DtSet2.Tables(0).Rows(0).Item("C_COUNT")
                chk_value2 = chk_value2 + DtSet2.Tables(0).Rows(0).Item("N_COUNT")

                ' Unlike the running sums, these hold only the current table's counts, which
                ' become that table's r_check43 row.
                t_value1 = DtSet2.Tables(0).Rows(0).Item("C_COUNT")
                t_value2 = DtSet2.Tables(0).Rows(0).Item("N_COUNT")

                ' FILES43 gets the bare name from l_configcheck, without the "m_" prefix, and it
                ' becomes the chart label.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_check43 (HOSPCODE,FILES43,AMOUNT,ERROR,D_UPDATE)", "'" & vHcode & "','" & DtSet.Tables(0).Rows(i).Item("M_TABLE") & "','" & t_value1 & "','" & t_value2 & "','" & tmp_date & "'")

            End If

        Next

        ' AMOUNT > 0 excludes empty tables, whose percentages would divide by zero. Example:
        ' AMOUNT 200, ERROR 30 gives VALUE1 85.00 and VALUE2 15.00. MySQL FORMAT returns these as
        ' two-decimal text.
        DtSet3 = ClsBusiness.Lc_Business.SELECT_TABLE("FILES43 AS LABEL,FORMAT((AMOUNT-ERROR)*100/AMOUNT,2) AS VALUE1,FORMAT((ERROR)*100/AMOUNT,2) AS VALUE2", "r_check43 ", " WHERE AMOUNT > 0 ORDER BY FILES43 ")

        If DtSet3.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet3, "ผ่าน", "ไม่ผ่าน")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub poptype()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามประเภทการอยู่อาศัย"
        Dim DtSet As New DataSet
        ' Counts rows, not distinct persons, per TYPEAREA value among persons with DISCHARGE '9'
        ' and STATUS_AF '1'. The label prefixes the raw code with the Thai text.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT('ประเภทที่ ', TYPEAREA) AS LABEL,COUNT(*) AS VALUE", "m_person", "WHERE DISCHARGE = '9' AND STATUS_AF = '1' GROUP BY TYPEAREA")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popAge()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอายุและเพศ"
        Dim DtSet As New DataSet
        ' Reads precomputed r_pop_age rows and sums them per AGE_GROUP. Female shares are negated
        ' so the two series fall on opposite sides of zero, e.g. 120 male and 130 female of 1000
        ' give 12.00 and -13.00. The +0 forces a numeric sort, so "10" orders after "9" rather
        ' than after "1".
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT((SUM(MALE)*100)/SUM(POP_ALL),2) AS VALUE1,FORMAT(((SUM(FEMALE)*100)/SUM(POP_ALL))*-1,2) AS VALUE2", "r_pop_age", " GROUP BY AGE_GROUP ORDER BY AGE_GROUP +0 DESC ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet, "ชาย", "หญิง", "C8A1D1")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popMoo()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกหมู่บ้านที่รับผิดชอบ"
        Dim DtSet As New DataSet
        ' Each village yields two distinct-PID counts split by SEX code '1' and '2'. CASE returns
        ' NULL for the other sex, and COUNT DISTINCT ignores NULLs. The inner join drops persons
        ' whose HID has no m_home row.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT('หมู่ ',' ',B.VILLAGE) AS LABEL,COUNT(DISTINCT(CASE WHEN SEX = '1' THEN PID END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN SEX = '2' THEN PID END)) AS VALUE2", "m_person A JOIN m_home B ON(A.HID = B.HID)", "  WHERE DISCHARGE = '9' AND A.STATUS_AF = '1' GROUP BY B.VILLAGE ORDER BY B.VILLAGE+0 ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet, "ชาย", "หญิง", "C8A1D1")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popoccu()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอาชีพ"
        Dim DtSet As New DataSet
        ' The inner join to the lookup table drops persons whose OCCUPATION_OLD code has no match.
        ' Only TYPEAREA '1' and '3' are counted.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.OCCUPATION_DESC AS LABEL,COUNT(DISTINCT(PID)) AS VALUE", "m_person A JOIN l_occupation_old B ON(A.OCCUPATION_OLD = B.OCCUPATION_CODE)", "WHERE DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  GROUP BY A.OCCUPATION_OLD ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popRelig()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามศาสนา"
        Dim DtSet As New DataSet
        ' Same pattern as popoccu, grouped by RELIGION code. Persons whose code is missing from
        ' l_religion are not counted.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.RELIGION_DESC AS LABEL,COUNT(DISTINCT(PID)) AS VALUE", "m_person A JOIN l_religion B ON(A.RELIGION = B.RELIGION_CODE)", "WHERE DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  GROUP BY A.RELIGION ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub


    Private Sub popEdu()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามการศึกษา"
        Dim DtSet As New DataSet
        ' Same pattern as popoccu, grouped by EDUCATION code against l_education.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.EDUCATION_DESC AS LABEL,COUNT(DISTINCT(PID)) AS VALUE", "m_person A JOIN l_education B ON(A.EDUCATION = B.EDUCATION_CODE)", "WHERE DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  GROUP BY A.EDUCATION ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popRight()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษา"
        Dim DtSet As New DataSet
        ' B is left-joined, but the later inner join on B.INSTYPE_NEW needs a matching value.
        ' Persons with no m_card row therefore do not reach the count. Grouping is by
        ' INSTYPE_TYPE, so codes sharing a type are merged into one slice.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("INSTYPE_NAME AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE)", "WHERE DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  GROUP BY INSTYPE_TYPE ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popRight1()

        ' The title includes the current unit's name from vHname, matching the SUB filter below on
        ' vHcode.
        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการประกันสุขภาพ แยกตามหน่วยบริการหลัก (หน่วยบริการรอง " & vHname & ")"
        Dim DtSet As New DataSet
        ' Restricted to INSTYPE_NEW '0100' cards whose SUB equals this unit's code, then counted
        ' per MAIN unit, whose name comes from l_hospitals. MAIN is selected in addition to LABEL
        ' and VALUE.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAIN,HOSPNAME AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_hospitals D ON(B.MAIN = D.HOSPCODE)", "WHERE DISCHARGE = '9' AND A.STATUS_AF = '1' AND INSTYPE_NEW = '0100' AND SUB = '" & vHcode & "' GROUP BY MAIN ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub popRight2()

        tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการประกันสุขภาพ แยกตามหน่วยบริการรอง (10 ลำดับ)"
        Dim DtSet As New DataSet
        ' Same as popRight1 but across every SUB unit, with no filter on this unit. It is sorted
        ' by distinct-person count and cut to the ten largest.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUB,HOSPNAME AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_hospitals D ON(B.SUB = D.HOSPCODE)", "WHERE DISCHARGE = '9' AND A.STATUS_AF = '1' AND INSTYPE_NEW = '0100'  GROUP BY SUB ORDER BY VALUE DESC LIMIT 10 ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(DtSet)
        Else
            XML_WRITE_NULL()
        End If


    End Sub


    Private Sub opvisit()

        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก"
        Dim DtSet As New DataSet
        ' VALUE1 counts visits (rows) and VALUE2 distinct persons per month. The label joins the
        ' month name from l_month with the year plus 543.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                         "m_service A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))", _
                                         " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet, "ครั้ง", "คน")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_week()

        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก (ย้อนหลัง 7 วัน)"
        Dim DtSet As New DataSet
        ' One point per service day. The label is dd/MM/year+543 built from the stored yyyyMMdd.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SUBSTR(DATE_SERV,7,2),'/',SUBSTR(DATE_SERV,5,2),'/',SUBSTR(DATE_SERV,1,4)+543) AS LABEL,COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                         "m_service A ", _
                                         " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddDays(-7).ToString("yyyyMMdd") & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY DATE_SERV ORDER BY DATE_SERV ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet, "ครั้ง", "คน")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_month()

        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก (ย้อนหลัง 1 เดือน)"
        Dim DtSet As New DataSet
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SUBSTR(DATE_SERV,7,2),'/',SUBSTR(DATE_SERV,5,2),'/',SUBSTR(DATE_SERV,1,4)+543) AS LABEL,COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                         "m_service A ", _
                                         " WHERE (DATE_SERV >= " & DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY DATE_SERV ORDER BY DATE_SERV ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DtSet, "ครั้ง", "คน")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_persontype01()

        tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)"
        Dim DtSet As New DataSet
        ' Three distinct-SEQ counts per month: TYPEAREA 1, 2, 3 or 5 with NATION '099'; TYPEAREA 4
        ' with NATION '099'; and any NATION other than '099'. Visits whose person has NATION '099'
        ' and another TYPEAREA fall in no column. The join to m_person drops visits without a
        ' matching PID.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','2','3','5') AND NATION = '099' THEN SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN TYPEAREA IN('4') AND NATION = '099' THEN SEQ END)) AS VALUE2,COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN SEQ END)) AS VALUE3", _
                                         "m_service A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2)) JOIN m_person C ON(A.PID = C.PID)", _
                                         " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DtSet, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_persontype02()

        tmpReportName = "แผนภูมิแสดงจำนวนร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)"
        Dim DtSet As New DataSet
        ' Each share divides by all distinct SEQ in the month, so the three can total under 100.
        ' Example: 50 visits with 40, 5 and 3 in the columns give 80.00, 10.00 and 6.00, with 2
        ' visits uncounted.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','2','3','5') AND NATION = '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE1,FORMAT((COUNT(DISTINCT(CASE WHEN TYPEAREA IN('4') AND NATION = '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE2,FORMAT((COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE3", _
                                         "m_service A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2)) JOIN m_person C ON(A.PID = C.PID)", _
                                         " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DtSet, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_persontype03()

        tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)"
        Dim DtSet As New DataSet
        ' The label year is the stored year plus 543 plus ADD_YEAR, taken from the l_month row of
        ' the visit's month. Grouping and ordering use that same expression, so each row is one
        ' such year.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT('ปีงบประมาณ',SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR) AS LABEL,COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','2','3','5') AND NATION = '099' THEN SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN TYPEAREA IN('4') AND NATION = '099' THEN SEQ END)) AS VALUE2,COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN SEQ END)) AS VALUE3", _
                                         "m_service A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2)) JOIN m_person C ON(A.PID = C.PID)", _
                                         " WHERE (DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd") & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR  ORDER BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR ")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DtSet, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

    Private Sub opvisit_persontype04()

        tmpReportName = "แผนภูมิแสดงจำนวนร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)"
        Dim DtSet As New DataSet
        ' Per-year percentages with the same denominators as opvisit_persontype02 and the same
        ' year grouping and three-year lower bound as opvisit_persontype03.
        DtSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT('ปีงบประมาณ',SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR) AS LABEL,FORMAT((COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','2','3','5') AND NATION = '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE1,FORMAT((COUNT(DISTINCT(CASE WHEN TYPEAREA IN('4') AND NATION = '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE2,FORMAT((COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN SEQ END))*100/COUNT(DISTINCT(SEQ))),2) AS VALUE3", _
                                         "m_service A JOIN l_month B ON(B.MONTH_ID = SUBSTR(DATE_SERV,5,2)) JOIN m_person C ON(A.PID = C.PID)", _
                                         " WHERE (DATE_SERV >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-3).ToString("yyyyMMdd") & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND A.STATUS_AF = '1' AND (" & vICD10OP & ") GROUP BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR  ORDER BY SUBSTR(DATE_SERV,1,4)+543+ADD_YEAR")

        If DtSet.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(DtSet, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If


    End Sub

End Class
