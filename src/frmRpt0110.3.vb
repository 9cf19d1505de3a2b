' Fills part of the r_0110 report table for one month by counting m_service rows whose DATE_SERV
' falls between the two date pickers. Each procedure follows the same path. It builds a list of
' conditional COUNT expressions and passes it, with a FROM clause and a WHERE clause, to
' SELECT_TABLE. It then copies the single result row into r_0110 through Updatem_table, one call
' per insurance group. All three read vHmain, vCUP_PROVINCE, tmpMonth and the picker values, so
' these must be set before any of them runs.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Counts services with TYPEOUT '3' and writes them to F9, F10 and F11 of the section 1 rows
    ''' for tmpMonth.
    ''' </summary>
    Private Sub CountReferOut()
        Dim tSql As String
        Dim tFrom As String

        ' A CASE with no ELSE gives NULL for non-matching rows, which COUNT skips, so one pass
        ' yields all eighteen figures. CUP needs REFEROUTHOSP equal to vHmain, and IN needs
        ' another hospital with PROVINCE_ID equal to vCUP_PROVINCE. OUT only checks that
        ' PROVINCE_ID differs, so a vHmain row with another PROVINCE_ID is counted in both CUP and
        ' OUT. A NULL PROVINCE_ID fails both = and <> and lands in neither IN nor OUT.
        tSql = "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_OUT," & _
                "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_OUT," & _
                "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_OUT," & _
                "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_OUT," & _
                "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_OUT," & _
                "COUNT(CASE WHEN REFEROUTHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_CUP," & _
                "COUNT(CASE WHEN REFEROUTHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_OUT"

        ' Both joins are inner joins, so a service whose INSTYPE has no match in l_instype_new, or
        ' whose REFEROUTHOSP has no row in l_hospitals, is left out of every count.
        tFrom = "m_service A " & _
                "JOIN l_instype_new B ON (A.INSTYPE = B.INSTYPE_CODE) " & _
                "JOIN l_hospitals C ON(A.REFEROUTHOSP = C.HOSPCODE)"


        ' Each bound is built as an unquoted number: the picker's year text is parsed with CDbl,
        ' reduced by 543 and joined to the MMdd text. For "25670115" this gives 2024 & "0115" =
        ' 20240115. Both ends are inclusive.
        Dim DT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(tSql,
                                            tFrom,
                                            " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                            ")  AND TYPEOUT = '3' ")


        ' The select list holds only aggregates, so only the first row is read.
        If DT.Tables(0).Rows.Count > 0 Then 'Update

            ' Each call targets one r_0110 row chosen by tmpMonth, section '1' and a fixed
            ' INSTYPE_TYPE code, and writes the counts as quoted text; 1100 takes the '01'
            ' figures.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("OFC_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("OFC_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("OFC_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("SSS_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("SSS_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("SSS_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("UC1_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("UC1_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("UC1_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1301' ")
            ' 1301 and 1302 receive the two halves of the '03' group, split on SUBINSTYPE '89'.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("UC2_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("UC2_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("UC2_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("FRG_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("FRG_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("FRG_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1400' ")
            ' 1500 takes the '06' figures, closing the mapping 1100 to 1500 over the five
            ' INSTYPE_TYPE values.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & DT.Tables(0).Rows(0).Item("OTH_CUP") & "',F10 = '" & DT.Tables(0).Rows(0).Item("OTH_IN") & "',F11 = '" & DT.Tables(0).Rows(0).Item("OTH_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1500' ")

        End If
    End Sub

    ''' <summary>
    ''' Mirrors CountReferOut for REFERINHOSP and TYPEIN '3', but writes F12, F13 and F14, so the
    ''' two procedures touch different columns of the same rows and can run in either order.
    ''' </summary>
    Private Sub CountReferIn()
        Dim tSql As String
        Dim tFrom As String

        ' Same CUP/IN/OUT and insurance split as the refer-out query, with REFERINHOSP in place of
        ' REFEROUTHOSP; OUT again ignores the hospital code.
        tSql = "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_OUT," & _
                "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_OUT," & _
                "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' THEN PID END) AS UC1_OUT," & _
                "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' THEN PID END) AS UC2_OUT," & _
                "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_OUT," & _
                "COUNT(CASE WHEN REFERINHOSP = '" & vHmain & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_CUP," & _
                "COUNT(CASE WHEN REFERINHOSP <> '" & vHmain & "' AND PROVINCE_ID = '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_IN," & _
                "COUNT(CASE WHEN PROVINCE_ID <> '" & vCUP_PROVINCE & "' AND B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_OUT"


        ' The hospital join is on REFERINHOSP here, so services whose refer-in hospital has no
        ' l_hospitals row are excluded.
        tFrom = "m_service A " & _
                "JOIN l_instype_new B ON (A.INSTYPE = B.INSTYPE_CODE) " & _
                "JOIN l_hospitals C ON(A.REFERINHOSP = C.HOSPCODE)"

        ' Same year conversion and inclusive range as the refer-out query; only the TYPEIN filter
        ' differs.
        Dim DT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(tSql,
                                            tFrom,
                                            " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                            ")  AND TYPEIN = '3' ")


        If DT.Tables(0).Rows.Count > 0 Then 'Update

            ' Uses the same INSTYPE_TYPE codes 1100 to 1500, with the counts going to F12 to F14.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("OFC_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("OFC_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("OFC_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("SSS_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("SSS_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("SSS_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("UC1_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("UC1_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("UC1_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("UC2_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("UC2_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("UC2_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("FRG_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("FRG_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("FRG_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1400' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & DT.Tables(0).Rows(0).Item("OTH_CUP") & "',F13 = '" & DT.Tables(0).Rows(0).Item("OTH_IN") & "',F14 = '" & DT.Tables(0).Rows(0).Item("OTH_OUT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1500' ")

        End If
    End Sub

    ''' <summary>
    ''' Counts patients with TYPEOUT '4' who also pass the vICD10OP condition, and stores one figure
    ''' per group in F5 of the section 2 rows.
    ''' </summary>
    Private Sub CountDeathOP()
        Dim tSql As String
        Dim tFrom As String

        ' COUNT(DISTINCT ...) counts each PID once per column, so a patient with three matching
        ' services in the range adds 1, not 3.
        tSql = "COUNT(DISTINCT(CASE WHEN A.TYPEOUT = '4' AND B.INSTYPE_TYPE = '01' THEN PID END)) AS OFC_NEW," & _
               "COUNT(DISTINCT(CASE WHEN A.TYPEOUT = '4' AND B.INSTYPE_TYPE = '02' THEN PID END)) AS SSS_NEW," & _
               "COUNT(DISTINCT(CASE WHEN A.TYPEOUT = '4' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN PID END)) AS UC1_NEW_IN," & _
               "COUNT(DISTINCT(CASE WHEN A.TYPEOUT = '4' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN PID END)) AS UC2_NEW_IN," & _
               "COUNT(DISTINCT(CASE WHEN A.TYPEOUT = '4' AND (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN PID END)) AS OTH_NEW"

        ' There is no hospital join here, so services count whatever their referral hospital.
        tFrom = "m_service A " & _
                "JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE)"

        ' vICD10OP is appended as raw SQL after AND, so it must hold a complete condition; an
        ' empty value leaves a dangling AND and the query fails.
        Dim DT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(tSql,
                                            tFrom,
                                            " WHERE (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) &
                                            ") AND " & vICD10OP & " ")


        If DT.Tables(0).Rows.Count > 0 Then 'Update

            ' Section 2 codes are 2100 for '01', 2200 for '02', 2301 and 2302 for the '03' split,
            ' and 2400 for the merged figure. Only F5 is set, and other columns are left as they
            ' are.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F5 = '" & DT.Tables(0).Rows(0).Item("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F5 = '" & DT.Tables(0).Rows(0).Item("SSS_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F5 = '" & DT.Tables(0).Rows(0).Item("UC1_NEW_IN") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F5 = '" & DT.Tables(0).Rows(0).Item("UC2_NEW_IN") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F5 = '" & DT.Tables(0).Rows(0).Item("OTH_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")

        End If
    End Sub

End Class
