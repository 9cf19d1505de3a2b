' Classifies nutrition records whose service date falls in the range picked in DateTimePicker1 and
' DateTimePicker2, then stamps a report row with when and by whom this was done. NUTRI sends a
' fixed series of UPDATE statements through ClsBusinessEntity.Lc_BusinessEntity.Updatem_table.
' Each call passes three strings: a table or join expression, a SET list and a WHERE condition.
' Each step reads columns written by earlier steps: AGEMONTH feeds NU_CODE1, the codes pick rows
' in l_nutri_age and l_nutri_ht, and the level updates overwrite one another, so the calls must
' run in the order written. Records with STATUS_AF '8' are left out of every step.
Option Explicit On



Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; all results are written back to m_nutrition and
    ''' l_reports. The date bounds are re-read from both pickers in every statement, so the pickers
    ''' must not change while it runs.
    ''' </summary>
    Private Sub NUTRI()

        With ClsBusinessEntity.Lc_BusinessEntity '//เช็คอายุเดือน
            ' Each date bound is built by formatting the picker as yyyyMMdd, subtracting 543 from
            ' the first four characters and appending the month and day. With Option Strict off, a
            ' picker giving 25670315 yields "2567" - 543 = 2024, and the bound becomes 20240315.
            ' Both bounds are inclusive. Here AGEMONTH is the whole-month gap between the service
            ' month and the birth month: service 2024-03 and birth 2015-01 give (2024-2015)*12 +
            ' (3-1) = 110.
            .Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID)", " AGEMONTH = period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m'))", " (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND A.STATUS_AF <> '8' ")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity '// ส่วนสูงน้ำหนัก เอาค่าน้ำหนัก ส่วนสูง
            ' This must run after the AGEMONTH update, since NU_CODE1 joins SEX to the month age
            ' just stored. SEX '1' with AGEMONTH 110 gives '1110'. NU_CODE2 joins SEX to HEIGHT in
            ' the same way. Only rows that have a matching m_person and n_school_class entry get
            ' new codes.
            .Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID)", _
        " NU_CODE1 = CONCAT(SEX,AGEMONTH),NU_CODE2 = CONCAT(SEX,HEIGHT)", _
        " A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        '//อายุเดือน_น้ำหนัก_เตี้ย
        With ClsBusinessEntity.Lc_BusinessEntity
            ' This step and the level steps that follow join only the lookup table, not
            ' n_school_class. Each row whose code has a match gets level '1' as a floor. Rows with
            ' no matching code keep whatever level they already had.
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                            " A.NLEVEL = '1' ", _
                            " A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            ' Levels 2 to 5 are written in rising order, each over the last. A row ends on the
            ' highest level whose weight threshold it reaches. Adding 0 to both sides makes MySQL
            ' compare them as numbers, not as text, so '9' is not ranked above '10'. Levels 2 and
            ' 3 use >=, while 4 and 5 use a strict >.
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                      " A.NLEVEL = '2' ", _
                            " (WEIGHT+0) >= (sd_2_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                  " A.NLEVEL = '3' ", _
                            " (WEIGHT+0) >= (sd_15_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        '//สูง
        With ClsBusinessEntity.Lc_BusinessEntity
            ' When a weight sits exactly on the sd15_wt value, the row stays at level 3, because
            ' this test is strict.
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                     " A.NLEVEL = '4' ", _
                            " (WEIGHT+0) > (sd15_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                          " A.NLEVEL = '5' ", _
                            " (WEIGHT+0) > (sd2_wt+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//สูงอายุเดือน
        With ClsBusinessEntity.Lc_BusinessEntity
            ' NLEVEL_2 repeats the NLEVEL ladder, still keyed by NU_CODE1 into l_nutri_age. Here
            ' HEIGHT is tested against the _ht threshold columns, so one lookup row serves both
            ' weight-for-age and height-for-age.
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                        " A.NLEVEL_2 = '1' ", _
                            " A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        End With
        With ClsBusinessEntity.Lc_BusinessEntity
            ' The same overwrite order applies here: a taller row passes more of these tests, and
            ' its last successful update decides NLEVEL_2.
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                    " A.NLEVEL_2 = '2' ", _
                            " (HEIGHT+0) >= (sd_2_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
              " A.NLEVEL_2 = '3' ", _
                            " (HEIGHT+0) >= (sd_15_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                     " A.NLEVEL_2 = '4' ", _
                            " (HEIGHT+0) > (sd15_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                          " A.NLEVEL_2 = '5' ", _
                            " (HEIGHT+0) > (sd2_ht+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With

        '//ส่วนสูงน้ำหนัก uui code2  l_nutri_ht
        With ClsBusinessEntity.Lc_BusinessEntity
            ' NLEVEL_3 uses the NU_CODE2 key (sex plus height) into l_nutri_ht. Weight is compared
            ' against that table's threshold columns. Level '1' is again the floor for every
            ' matched row.
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                      " A.NLEVEL_3 = '1' ", _
                            " A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")
        End With
        '//ปกติ
        With ClsBusinessEntity.Lc_BusinessEntity
            ' Levels 2 to 6 rise in the same overwrite pattern as above. Each runs only after the
            ' one before it, so a heavier row climbs step by step to its final level.
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                 " A.NLEVEL_3 = '2' ", _
                            " (WEIGHT+0) >= (sd_2+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//ท้วม
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                   " A.NLEVEL_3 = '3' ", _
                            " (WEIGHT+0) >= (sd_15+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//เริ่มอ้วน
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                     " A.NLEVEL_3 = '4' ", _
                            " (WEIGHT+0) > (sd15+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//อ้วน
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                      " A.NLEVEL_3 = '5' ", _
                            " (WEIGHT+0) > (sd2+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//อ้วนมาก
        With ClsBusinessEntity.Lc_BusinessEntity
            ' Level 6 uses the sd3 column and runs after level 5, so it replaces level 5 for rows
            ' above both thresholds.
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                      " A.NLEVEL_3 = '6' ", _
                            " (WEIGHT+0) > (sd3+0) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        '//ไม่ระบุ
        With ClsBusinessEntity.Lc_BusinessEntity
            ' This test compares weight with twice the median column. It runs last, so any row
            ' that passes gets level '7', even if it was given level 6 just before.
            .Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                      " A.NLEVEL_3 = '7' ", _
                            " (WEIGHT+0) > (median+median) AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        End With
        ' This holds the current server time, used as the report's update stamp.
        Dim dtSysdate As String = "" '// ปี ค.ศ. ที่จะทำการ Filter ข้อมูลในรายงาน

        ' This uses the same year shift as the picker bounds, applied to the server time from
        ' MySQL_Sysdate. Everything after the first four characters is kept as the next ten.
        ' Substring(4, 10) throws if that value's text is shorter than fourteen characters.
        dtSysdate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        With ClsBusinessEntity.Lc_BusinessEntity
            ' This writes the run's metadata to the l_reports row with ROWID '13': the stamp from
            ' dtSysdate, the user in vUSERID, and the same start and end bounds used above. Here
            ' the bounds are quoted as strings, while in the m_nutrition filters they were
            ' unquoted numbers.
            .Updatem_table("l_reports", "D_UPDATE = '" & dtSysdate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '13'")
        End With


    End Sub

End Class
