' Builds monthly report figures in table r_0110 and fills nutrition levels for services dated
' between the form's two date pickers. CountEPI1 and CountEPI2 each run one aggregate query over
' services joined to insurance type, EPI and person records. Each then writes its counts into five
' section-3 rows of r_0110 for the month in tmpMonth, one row per insurance group. CountEPI1 fills
' F1 to F5 for children aged 5 or under, and CountEPI2 fills F10 for ages 6 to 14, so the two
' touch separate columns and can run in either order. NUTRI sets level columns in m_nutrition from
' three chart tables. Every date enters the SQL as an unquoted eight-digit number whose year is
' the picker's year less 543.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Windows.Forms


Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts new patients and vaccine records per insurance group for children aged 5 or under at
    ''' the DateTimePicker2 date. Each COUNT wraps a CASE with no ELSE, so a non-matching row yields
    ''' NULL and is not counted. The *_NEW columns count distinct PIDs with SERVICE_NEW = '1'. The
    ''' vaccine columns count joined rows, so one child with two doses in range counts twice. Codes
    ''' 091 to 093 appear in both the DTP and HB lists, so one such row adds to both.
    ''' </summary>
    Private Sub CountEPI1()
        ' SELECT_TABLE receives the column list, the joined FROM source and the WHERE text as
        ' three separate strings.
        Dim bs As ClsBusiness = ClsBusiness.Lc_Business
        ' The inner joins drop any service that lacks an m_epi row, a person row or an
        ' l_instype_new match. Each date is built by formatting a picker as yyyyMMdd, subtracting
        ' 543 from the first four digits and appending the last four: "25650131" gives 2565 - 543
        ' = 2022, then "20220131". Age is the year difference at the end date, less one when the
        ' end month-day sorts before the birth month-day. For example, born 2017-06-10 with end
        ' date 2022-05-31 gives 5 - 1 = 4.
        Dim ds As DataSet

        '------ คนไข้ใหม่ ---'
        ds = bs.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' AND VACCINETYPE IN('031','032','033','091','092','093') THEN A.PID END) AS OFC_DTP," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' AND VACCINETYPE IN('010') THEN A.PID END) AS OFC_BCG," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' AND VACCINETYPE IN('061') THEN A.PID END) AS OFC_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' AND VACCINETYPE IN('041','042','043','091','092','093') THEN A.PID END) AS OFC_HB," & _
                             "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' AND VACCINETYPE IN('031','032','033','091','092','093') THEN A.PID END) AS SSS_DTP," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' AND VACCINETYPE IN('010') THEN A.PID END) AS SSS_BCG," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' AND VACCINETYPE IN('061') THEN A.PID END) AS SSS_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' AND VACCINETYPE IN('041','042','043','091','092','093') THEN A.PID END) AS SSS_HB," & _
                             "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN = '" + vHmain + "' THEN A.PID END)) AS UC1_NEW," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN = '" + vHmain + "' AND VACCINETYPE IN('031','032','033','091','092','093') THEN A.PID END) AS UC1_DTP," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN = '" + vHmain + "' AND VACCINETYPE IN('010') THEN A.PID END) AS UC1_BCG," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN = '" + vHmain + "' AND VACCINETYPE IN('061') THEN A.PID END) AS UC1_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN = '" + vHmain + "' AND VACCINETYPE IN('041','042','043','091','092','093') THEN A.PID END) AS UC1_HB," & _
                             "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN <> '" + vHmain + "' THEN A.PID END)) AS UC2_NEW," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN <> '" + vHmain + "' AND VACCINETYPE IN('031','032','033','091','092','093') THEN A.PID END) AS UC2_DTP," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN <> '" + vHmain + "' AND VACCINETYPE IN('010') THEN A.PID END) AS UC2_BCG," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN <> '" + vHmain + "' AND VACCINETYPE IN('061') THEN A.PID END) AS UC2_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03'  AND A.MAIN <> '" + vHmain + "' AND VACCINETYPE IN('041','042','043','091','092','093') THEN A.PID END) AS UC2_HB," & _
                             "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '06' THEN A.PID END)) AS OTH_NEW," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' AND VACCINETYPE IN('031','032','033','091','092','093') THEN A.PID END) AS OTH_DTP," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' AND VACCINETYPE IN('010') THEN A.PID END) AS OTH_BCG," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' AND VACCINETYPE IN('061') THEN A.PID END) AS OTH_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' AND VACCINETYPE IN('041','042','043','091','092','093') THEN A.PID END) AS OTH_HB", _
                             "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_epi C ON(A.SEQ = C.SEQ) JOIN m_person D ON(A.PID = D.PID)", _
                             " WHERE (A.DATE_SERV >= " & _
                             DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ") AND ((DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5  )")
        ' Only row 0 of the aggregate result is read, and nothing is written when the result has
        ' no rows.
        If ds.Tables(0).Rows.Count > 0 Then
            ' Insurance type 01 goes to INSTYPE_TYPE 3100, 02 to 3200 and 06 to 3400. Type 03 is
            ' split into 3301 when A.MAIN equals vHmain and 3302 otherwise. The counts are written
            ' as quoted text into F1 to F5 in the order NEW, DTP, BCG, MMR, HB.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0).Item("OFC_NEW") & "',F2 = '" & ds.Tables(0).Rows(0).Item("OFC_DTP") & "',F3 = '" & ds.Tables(0).Rows(0).Item("OFC_BCG") & "',F4 = '" & ds.Tables(0).Rows(0).Item("OFC_MMR") & "',F5 = '" & ds.Tables(0).Rows(0).Item("OFC_HB") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0).Item("SSS_NEW") & "',F2 = '" & ds.Tables(0).Rows(0).Item("SSS_DTP") & "',F3 = '" & ds.Tables(0).Rows(0).Item("SSS_BCG") & "',F4 = '" & ds.Tables(0).Rows(0).Item("SSS_MMR") & "',F5 = '" & ds.Tables(0).Rows(0).Item("SSS_HB") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3200' ")
            ' UC1 and UC2 differ only in A.MAIN = vHmain versus <>. Their NEW counts also require
            ' SUBINSTYPE '89', with NULL treated as empty and so excluded, while their vaccine
            ' counts do not check SUBINSTYPE.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0).Item("UC1_NEW") & "',F2 = '" & ds.Tables(0).Rows(0).Item("UC1_DTP") & "',F3 = '" & ds.Tables(0).Rows(0).Item("UC1_BCG") & "',F4 = '" & ds.Tables(0).Rows(0).Item("UC1_MMR") & "',F5 = '" & ds.Tables(0).Rows(0).Item("UC1_HB") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3301' ") 'สปสช.ใน
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0).Item("UC2_NEW") & "',F2 = '" & ds.Tables(0).Rows(0).Item("UC2_DTP") & "',F3 = '" & ds.Tables(0).Rows(0).Item("UC2_BCG") & "',F4 = '" & ds.Tables(0).Rows(0).Item("UC2_MMR") & "',F5 = '" & ds.Tables(0).Rows(0).Item("UC2_HB") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3302' ") 'สปสช.นอก จังหวัด
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0).Item("OTH_NEW") & "',F2 = '" & ds.Tables(0).Rows(0).Item("OTH_DTP") & "',F3 = '" & ds.Tables(0).Rows(0).Item("OTH_BCG") & "',F4 = '" & ds.Tables(0).Rows(0).Item("OTH_MMR") & "',F5 = '" & ds.Tables(0).Rows(0).Item("OTH_HB") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3400' ")
        End If

    End Sub

    ''' <summary>
    ''' Counts rows with vaccine code 072 for children aged 6 to 14 inclusive at the end date. It
    ''' uses the same joins, date window and age formula as CountEPI1 and splits the insurance
    ''' groups the same way, with no SUBINSTYPE test. The results go to F10 of the same five rows
    ''' and leave F1 to F5 untouched.
    ''' </summary>
    Private Sub CountEPI2()
        Dim bs As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        ' The age expression appears twice, once for the lower bound of 6 and once for the upper
        ' bound of 14. A child born 2007-05-31 with end date 2022-05-31 gets 15 - 0 = 15 and is
        ' excluded.
        ds = bs.SELECT_TABLE("COUNT(CASE WHEN B.INSTYPE_TYPE = '01' AND VACCINETYPE IN('072') THEN A.PID END) AS OFC_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' AND VACCINETYPE IN('072') THEN A.PID END) AS SSS_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" + vHmain + "' AND VACCINETYPE IN('072') THEN A.PID END) AS UC1_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" + vHmain + "' AND VACCINETYPE IN('072') THEN A.PID END) AS UC2_MMR," & _
                             "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' AND VACCINETYPE IN('072') THEN A.PID END) AS OTH_MMR", _
                             "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_epi C ON(A.SEQ = C.SEQ) JOIN m_person D ON(A.PID = D.PID)", _
                             " WHERE (A.DATE_SERV >= " & _
                             DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ") AND ((DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6 AND  (DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                             ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14) ")
        ' As in CountEPI1, only the first row is read; the *_MMR aliases here hold counts of code
        ' 072.
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0).Item("OFC_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0).Item("SSS_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3200' ")
            ' A NULL MAIN makes both the = and <> comparisons with vHmain unknown, so such rows
            ' fall into neither 3301 nor 3302.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0).Item("UC1_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3301' ") 'สปสช.ใน
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0).Item("UC2_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3302' ") 'สปสช.นอก จังหวัด
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0).Item("OTH_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3400' ")
        End If
    End Sub

    ''' <summary>
    ''' Fills three level columns in m_nutrition for services in the picker range, each from a chart
    ''' table matched on sex and either age in months or height. Each update only assigns the
    ''' matched chart row's NLEVEL. A measurement outside every band that is not above a top-level
    ''' band leaves the column as it was.
    ''' </summary>
    Private Sub NUTRI()

        ' Weight-for-age uses the chart row for the child's AGEMONTH and SEX. A row whose
        ' inclusive BW_MIN to BW_MAX band holds the weight supplies NLEVEL, and a weight above
        ' BW_MAX takes only the level '5' row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_bmi_chart C ON(A.AGEMONTH = C.AGEMONTH AND B.SEX = C.SEX) ", " A.NLEVEL = C.NLEVEL ", " (A.WEIGHT >= BW_MIN AND A.WEIGHT <= BW_MAX) OR (A.WEIGHT > BW_MAX AND C.NLEVEL = '5') AND IFNULL(A.NLEVEL,'') = '' AND DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")

        ' Height-for-age follows the same pattern with HEIGHT_MIN and HEIGHT_MAX and writes
        ' NLEVEL_2, again with '5' as the level for heights above the band.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_height_chart C ON(A.AGEMONTH = C.AGEMONTH AND B.SEX = C.SEX) ", " A.NLEVEL_2 = C.NLEVEL ", " (A.HEIGHT >= HEIGHT_MIN AND A.HEIGHT <= HEIGHT_MAX) OR (A.HEIGHT > HEIGHT_MAX AND C.NLEVEL = '5') AND IFNULL(A.NLEVEL_2,'') = '' AND DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")

        ' Weight-for-height joins on the exact HEIGHT value rather than AGEMONTH, so a height with
        ' no identical chart row gets no NLEVEL_3. Here the level for weights above WEIGHT_MAX is
        ' '6'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN l_bwh_chart C ON(A.HEIGHT = C.HEIGHT AND B.SEX = C.SEX) ", " A.NLEVEL_3 = C.NLEVEL ", " (A.WEIGHT >= WEIGHT_MIN AND A.WEIGHT <= WEIGHT_MAX) OR (A.WEIGHT > WEIGHT_MAX AND C.NLEVEL = '6') AND IFNULL(A.NLEVEL_3,'') = '' AND DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")


    End Sub

End Class
