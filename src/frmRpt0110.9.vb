' Fills section 3 rows of the r_0110 table for the month in tmpMonth with counts drawn from
' service records dated between DateTimePicker1 and DateTimePicker2. Each routine runs one
' aggregate query over m_service joined to l_instype_new, m_person and one detail table. The query
' splits its counts into five groups by INSTYPE_TYPE, and splits group '03' again by whether
' A.MAIN equals vHmain. The routine then writes each group's count into its own r_0110 row, keyed
' by codes 3100, 3200, 3301, 3302 and 3400. The routines set different columns (F8, F13, F14 to
' F16) of the same rows, so their order does not matter, but vHmain, tmpMonth and both pickers
' must hold their values before any of them runs.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms


Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    '**************** 3.3- รับการตรวจอนามัยส่งเสริมสุขภาพเชิงรุก (NCDSCREEN) ********************
    Private Sub CountNCDSCREEN()
        ' The query below keeps only people at least 15 years old on the DateTimePicker2 date. Age
        ' is the year difference, minus 1 when the end date's month-day sorts before the birth
        ' month-day. With end 20240115 and birth 20090301, 2024-2009 = 15 and '00-01-15' <
        ' '00-03-01' is true (1), so the age is 14 and the person is left out.
        Dim bsLc As ClsBusiness = ClsBusiness.Lc_Business
        ' COUNT(DISTINCT ...) on PID counts a person screened several times in the range once.
        ' Each group gets three numbers: everyone screened, those with WEIGHT/(HEIGHT/100)^2 below
        ' 17, and those above 25. For example, 45 kg at 170 cm gives 45/2.89 ≈ 15.6 and lands in
        ' the first band, while values from 17 to 25 count only in the total. Each date bound
        ' takes the picker's yyyyMMdd text, subtracts 543 from its first four digits and appends
        ' the last four: '25670115' gives 2567-543 = 2024, then 20240115, which is compared with
        ' DATE_SERV as a plain number.
        Dim bc As DataSet = bsLc.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '01' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) < 17 THEN A.PID END)) AS OFC1," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '01' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) > 25 THEN A.PID END)) AS OFC2," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '02' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) < 17 THEN A.PID END)) AS SSS1," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '02' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) > 25 THEN A.PID END)) AS SSS2," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END)) AS UCIN_NEW," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) < 17 THEN A.PID END)) AS UCIN1," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) > 25 THEN A.PID END)) AS UCIN2," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN A.PID END)) AS UCOUT_NEW," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) < 17 THEN A.PID END)) AS UCOUT1," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) > 25 THEN A.PID END)) AS UCOUT2," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '06' THEN A.PID END)) AS OTH_NEW," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '06' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) < 17 THEN A.PID END)) AS OTH1," & _
                                              "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '06' AND (C.WEIGHT/((C.HEIGHT/100) * (C.HEIGHT/100))) > 25 THEN A.PID END)) AS OTH2", _
                                              "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_ncdscreen C ON(A.SEQ = C.SEQ) JOIN m_person D ON(A.PID = D.PID)", _
                                              " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) ")
        ' The result has only aggregate columns and no grouping, so it has one row and this branch
        ' normally runs; zero counts then overwrite earlier values.
        If bc.Tables(0).Rows.Count > 0 Then
            ' Each group's three counts go to F14, F15 and F16 of its section 3 row for tmpMonth,
            ' written as quoted text.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & bc.Tables(0).Rows(0).Item("OFC_NEW") & "',F15 = '" & bc.Tables(0).Rows(0).Item("OFC1") & "',F16 = '" & bc.Tables(0).Rows(0).Item("OFC2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & bc.Tables(0).Rows(0).Item("SSS_NEW") & "',F15 = '" & bc.Tables(0).Rows(0).Item("SSS1") & "',F16 = '" & bc.Tables(0).Rows(0).Item("SSS2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3200' ")
            ' Row 3301 gets the UC counts where A.MAIN equals vHmain and row 3302 gets those where
            ' it differs. A service with NULL MAIN satisfies neither test in SQL, so it appears in
            ' neither row.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & bc.Tables(0).Rows(0).Item("UCIN_NEW") & "',F15 = '" & bc.Tables(0).Rows(0).Item("UCIN1") & "',F16 = '" & bc.Tables(0).Rows(0).Item("UCIN2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & bc.Tables(0).Rows(0).Item("UCOUT_NEW") & "',F15 = '" & bc.Tables(0).Rows(0).Item("UCOUT1") & "',F16 = '" & bc.Tables(0).Rows(0).Item("UCOUT2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & bc.Tables(0).Rows(0).Item("OTH_NEW") & "',F15 = '" & bc.Tables(0).Rows(0).Item("OTH1") & "',F16 = '" & bc.Tables(0).Rows(0).Item("OTH2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3400' ")
        End If
    End Sub
    '**************** 3.4- ฟันเทียมพระราชทาน (DENTAL) ********************
    Private Sub CountDENTAL2()
        Dim bsLc As ClsBusiness = ClsBusiness.Lc_Business
        ' Plain COUNT is used rather than COUNT(DISTINCT), so every matching m_dental service row
        ' counts: one person with two visits in the range adds 2. The age filter keeps people aged
        ' 6 to 14 inclusive at the end date, using the same year-minus-birthday formula as the
        ' screening query.
        Dim bc As DataSet = bsLc.SELECT_TABLE("COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_MMR," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_MMR," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_MMR," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END) AS UC2_MMR," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' THEN A.PID END) AS OTH_MMR", _
                                              "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_dental C ON(A.SEQ = C.SEQ) JOIN m_person D ON(A.PID = D.PID)", _
                                              " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6 AND " & " (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14) ")
        ' Only F13 is written here, leaving the values that the other routines put in F8 and in
        ' F14 to F16 of the same rows untouched.
        If bc.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & bc.Tables(0).Rows(0).Item("OFC_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & bc.Tables(0).Rows(0).Item("SSS_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & bc.Tables(0).Rows(0).Item("UC1_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & bc.Tables(0).Rows(0).Item("UC2_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & bc.Tables(0).Rows(0).Item("OTH_MMR") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3400' ")
        End If
    End Sub

    ''' <summary>
    ''' Counts dental service rows, not distinct people, for children whose computed age at the
    ''' DateTimePicker2 date is below 5, and stores each group's count in F8.
    ''' </summary>
    Private Sub CountDENTAL1()
        Dim bsLc As ClsBusiness = ClsBusiness.Lc_Business
        ' This filter is < 5, while CountDENTAL2 starts at >= 6, so a child aged exactly 5 at the
        ' end date is counted by neither routine. The date bounds use the same year conversion as
        ' the other queries.
        Dim bc As DataSet = bsLc.SELECT_TABLE("COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_NEW," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_NEW," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_NEW," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END) AS UC2_NEW," & _
                                              "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' THEN A.PID END) AS OTH_NEW", _
                                              "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_dental C ON(A.SEQ = C.SEQ) JOIN m_person D ON(A.PID = D.PID)", _
                                              " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 5) ")

        ' This query also returns one row. The five updates map 01, 02, 03 with MAIN = vHmain, 03
        ' with any other MAIN, and 06 to rows 3100, 3200, 3301, 3302 and 3400.
        If bc.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F8 = '" & bc.Tables(0).Rows(0).Item("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F8 = '" & bc.Tables(0).Rows(0).Item("SSS_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F8 = '" & bc.Tables(0).Rows(0).Item("UC1_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F8 = '" & bc.Tables(0).Rows(0).Item("UC2_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F8 = '" & bc.Tables(0).Rows(0).Item("OTH_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '3' AND INSTYPE_TYPE = '3400' ")
        End If
    End Sub

End Class
