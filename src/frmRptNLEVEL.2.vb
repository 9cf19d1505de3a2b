' Recomputes nutrition grades for m_nutrition rows whose DATE_SERV falls between the two date
' pickers, then stamps the l_reports row with the run. NUTRI runs a fixed sequence of joined
' UPDATE statements through Lc_BusinessEntity.Updatem_table: first the age in months, then lookup
' codes built from sex with age or height, then three grade columns. Each grade column is first
' set to '1' and then overwritten by statements testing successively higher bounds, so the final
' value comes from the last statement a row passes. Reordering those statements changes the
' results. The date range is rebuilt in every statement from the pickers rather than held in a
' variable.
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ClsBusiness
Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads DateTimePicker1 as the range start, DateTimePicker2 as the end, and vUSERID for the
    ''' audit row. Every date filter takes the picker's yyyyMMdd text, subtracts 543 from its first
    ''' four characters and appends the month and day. For example, 25670115 becomes 2024 &amp; 0115
    ''' = 20240115, which is compared unquoted against DATE_SERV. The subtraction relies on implicit
    ''' string-to-number conversion. Both bounds are inclusive.
    ''' </summary>
    Private Sub NUTRI()
        '---1.print
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", " AGEMONTH = period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m'))", " (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND A.STATUS_AF <> '8' ")

        ' Must run after the AGEMONTH update above, because NU_CODE1 concatenates SEX with that
        ' fresh AGEMONTH. For example, SEX 1 and AGEMONTH 26 give '126', the key later joined to
        ' l_nutri_age.CODE. NU_CODE2 concatenates SEX with HEIGHT as stored, so it only matches an
        ' l_nutri_ht CODE with identical text. AGEMONTH comes from period_diff on year-month
        ' values, so the day is ignored: served 2024-03-01 and born 2022-01-31 gives 26.
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", " NU_CODE1 = CONCAT(SEX,AGEMONTH),NU_CODE2 = CONCAT(SEX,HEIGHT)", " A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
               & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        '3.AGEMONTH ต่ำกว่า sd2 และ (WT/AL >= median+ sd-2) (พอดี) ต้องมากว่าเท่ากับ sd-2 อายุ 0 - 60 เดือน
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL = '1' ", " A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
             & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        '4.น้ำหนัก <พอดี>SD2
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL = '2' ", " (WEIGHT+0) >= (sd_2_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        '5.น้ำหนัก <น้อยกว่า-2SD แต่ตกเส้น SD-3
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL = '3' ", " (WEIGHT+0) >= (sd_15_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        ' Weight-for-age cascade: level '1' marks every row in range that has a matching
        ' l_nutri_age code, then levels 2 and 3 use >= and levels 4 and 5 use strict >, each
        ' overwriting the previous. With weight 12 and bounds sd_2_wt 10, sd_15_wt 11, sd15_wt 13,
        ' sd2_wt 14, the row ends at '3'. The +0 makes MySQL compare the values as numbers, so '9'
        ' counts as below '10'. Rows with no matching code keep their old NLEVEL.
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL = '4' ", " (WEIGHT+0) > (sd15_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'จะขึ้น
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL = '5' ", " (WEIGHT+0) > (sd2_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
    & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        '---2.n2  ความสูง/อายุ

        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL_2 = '1' ", " A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
             & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        ' Height-for-age reuses the same NU_CODE1 join to l_nutri_age but compares HEIGHT with the
        ' _ht columns and writes NLEVEL_2. It follows the same order: set to '1', then overwrite
        ' upward.
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL_2 = '2' ", " (HEIGHT+0) >= (sd_2_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        ' Each statement tests only its own bound, so the grade is the highest-numbered statement
        ' whose test the row passes, not a checked range between two bounds.
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL_2 = '3' ", " (HEIGHT+0) >= (sd_15_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        ' Strict > here, unlike the >= of the two statements before, so a height exactly equal to
        ' sd15_ht stays at '3'.
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL_2 = '4' ", " (HEIGHT+0) > (sd15_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'จะขึ้น
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", " A.NLEVEL_2 = '5' ", " (HEIGHT+0) > (sd2_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
    & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        '--3---  น้ำหนัก/ส่วนสูง

        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '1' ", " A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                 & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        'น้อยกว่า -2SD
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '2' ", " (WEIGHT+0) >= (sd_2+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
        & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'ผอม
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '3' ", " (WEIGHT+0) >= (sd_15+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
       & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'อ้วน
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '4' ", " (WEIGHT+0) > (sd15+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
    & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'เริ่มโต
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '5' ", " (WEIGHT+0) > (sd2+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
   & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'อ้วนมาก
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '6' ", " (WEIGHT+0) > (sd3+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
    & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        'โดด
        Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", " A.NLEVEL_3 = '7' ", " (WEIGHT+0) > (median+median) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
    & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

        ' Builds the audit timestamp from MySQL_Sysdate's text the same way: first four characters
        ' minus 543, then the next ten characters. The text must have at least 14 characters, or
        ' Substring throws. The weight-for-height grade (NLEVEL_3) above follows the same
        ' overwrite pattern through l_nutri_ht with levels up to '7', the last given when weight
        ' exceeds twice the median.
        Dim dateTime As String = Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

        ' Records the run in the l_reports row with ROWID '13': update time, user, and the
        ' converted start and end dates as quoted strings. It is reached only after every grade
        ' update has returned.
        Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & dateTime & "',USER_REC = '" & vUSERID & "',DATE_END = '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & "'", "ROWID = '13'")
    End Sub

End Class
