' Builds a screening and follow-up report for chronic-disease patients in a date range and stores
' it in the r_pingpong table. It collects one row per patient with their latest service date from
' lab, follow-up and screening records, then fills in measurements and DM/HT flags. It then sorts
' the rows into SCREEN_TYPE tiers using threshold rules read from l_pingpong_config. The order of
' the SQL steps matters: each insert skips patients already present, and each tier update only
' touches rows still in the starting tier, so earlier steps take precedence. Finally it calls the
' summary and display routines and rebinds the village filter to the summarised rows.
Imports DPUruNet
Imports System.Security.Cryptography

Partial Public Class frmPingPong
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole pipeline as one sequence of SQL statements built by string concatenation,
    ''' through UpdateSQL, Updatem_table and SELECT_TABLE. Updatem_table receives the target table
    ''' or join, the SET list and the WHERE text as separate arguments. Every step after the
    ''' truncate reads or rewrites rows left by the steps before it.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor stays on until the last line; the catch block leaves through Exit Sub
        ' before that line.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Emptying r_pingpong first matters because every insert below filters with NOT IN (SELECT
        ' PID FROM r_pingpong); rows from a previous run would otherwise block patients from being
        ' added again.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_pingpong")
        ' dsConfig is reused for each l_pingpong_config lookup (types 7, 6, 5, 4, 3, 2, 1); only
        ' row 0 of each result is read.
        Dim dsConfig, dsData As DataSet
        Dim strDiagNcd1, strDiagNcd2, strDiagNcd3 As String
        Dim DM, HA1C1, HA1C2, FBS1, FBS2, SBP1, DBP1, SBP2, DBP2 As String
        Dim SQLDM, SQLFBS, SQLSBP1, SQLSBP2, SQLDBP1, SQLDBP2, SQLSDBP1, SQLSDBP2, SQLSSBP1, SQLSSBP2 As String
        Dim HT1, HT2 As String
        Dim SQLHT1, SQLHT2, SQLDSBP1, SQLDSBP2, SQLSSDBP1, SQLSSDBP2 As String
        Dim SQLSSBP, SQLSDBP, SQLSFBS, SQLDSBP, SQLDDBP, SQLDFBS As String
        Dim SDBP2, DDBP2 As String
        Dim SQLDT As DataSet
        ' Each date bound is the picker's yyyyMMdd text with 543 subtracted from the first four
        ' digits and the MMdd part appended. For example, a formatted value of 25670315 gives 2567
        ' - 543 = 2024, then 2024 & "0315" = 20240315. The bound is inserted unquoted and compared
        ' as a number against DATE_SERV.
        Try

            ' First source is HbA1c lab results (LABTEST 0531601) for DMHT chronic patients.
            ' MAX(DATE_SERV) per PID keeps only the latest result in range. Because this insert
            ' runs first, a patient with such a lab keeps this date even if the later sources also
            ' have records for them.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,DATE_SERV) " & _
                                                          "SELECT A.PID,MAX(A.DATE_SERV) AS DATE_SERV " & _
                                                          "FROM m_labfu A JOIN m_chronic B ON(A.PID = B.PID) " & _
                                                          "JOIN l_chronic C ON(B.CHRONIC = C.CODE) " & _
                                                          "WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' " & _
                                                          "AND LABTEST = '0531601'" & _
                                                          " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                          "AND A.PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                          "GROUP BY PID ")


            '-------------------------------------------------------Screened--------------------------------------------------------
            ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,DATE_SERV) " & _
                                                          "SELECT A.PID,MAX(A.DATE_SERV) AS DATE_SERV " & _
                                                          "FROM m_labfu A JOIN m_chronic B ON(A.PID = B.PID) " & _
                                                          "JOIN l_chronic C ON(B.CHRONIC = C.CODE) " & _
                                                          "WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' " & _
                                                          "AND (LABTEST = '01' OR LABTEST = '03')" & _
                                                          " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                          "AND A.PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                          "GROUP BY PID ")

            '------------------------------------------------------Followup--------------------------------------------------------
            ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,DATE_SERV) " & _
                                                          "SELECT A.PID,MAX(A.DATE_SERV) AS DATE_SERV " & _
                                                          "FROM  m_chronicfu A JOIN m_chronic B ON(A.PID = B.PID) JOIN l_chronic C ON(B.CHRONIC = C.CODE) " & _
                                                          "WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' " & _
                                                          "AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                          "AND A.PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                          "GROUP BY PID ")

            '------------------------------------------------------Screen--------------------------------------------------------
            ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,DATE_SERV,SCREEN_TYPE) " & _
                                                          "SELECT A.PID,MAX(A.DATE_SERV) AS DATE_SERV,'0' " & _
                                                          "FROM m_ncdscreen A  " & _
                                                          "WHERE A.STATUS_AF <> '8' " & _
                                                          "AND (BSTEST = '1' OR BSTEST = '3') " & _
                                                          "AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                          "AND A.PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                          "GROUP BY PID ")

            '------------------------------------------------------Screen No BStest--------------------------------------------------------
            ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,DATE_SERV,SCREEN_TYPE) " & _
                                                          "SELECT A.PID,MAX(A.DATE_SERV) AS DATE_SERV,'0'  " & _
                                                          "FROM m_ncdscreen A  " & _
                                                          "WHERE A.STATUS_AF <> '8' " & _
                                                          "AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
                                                          "AND A.PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                          "GROUP BY PID ")

            '------------------------------------------------------Get Diagnosis_icd10 --------------------------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
            ' Type 7 config holds DIAGCODE, a comma-separated code list. Replace(",", "','")
            ' inside IN('...') turns a value such as E11,I10 into IN('E11','I10'). An empty config
            ' table skips the whole type 7 block.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                ' strDiagNcd1 holds the raw DIAGCODE text; all four statements in this block
                ' expand it the same way.
                strDiagNcd1 = dsConfig.Tables(0).Rows(0).Item("DIAGCODE")
                ' Adds patients with a listed chronic code and TYPEDISCH 03 who are not already
                ' present. These rows get SCREEN_TYPE 7 and no DATE_SERV, so the date-matched
                ' joins below never fill their measurements.
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(" INSERT INTO r_pingpong (PID,SCREEN_TYPE) " & _
                                                             "SELECT PID,'7' " & _
                                                             "FROM m_chronic WHERE CHRONIC IN('" & strDiagNcd1.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' " & _
                                                             "AND PID NOT IN(SELECT PID FROM r_pingpong) " & _
                                                             "GROUP BY PID ")

                ' Also relabels patients who were already inserted from lab, follow-up or
                ' screening data as type 7. This takes them out of the later
                ' IFNULL(SCREEN_TYPE,'') = '' and tier checks.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong", " SCREEN_TYPE = '7' ", " PID IN(SELECT PID FROM m_chronic WHERE CHRONIC IN('" & strDiagNcd1.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID) ")


                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.DM = '1' ", " CHRONIC IN('" & strDiagNcd1.Replace(",", "','") & "') AND CHRONIC LIKE 'E%' ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.HT = '1' ", " CHRONIC IN('" & strDiagNcd1.Replace(",", "','") & "') AND CHRONIC LIKE 'I%' ")
            End If


            ' For screening rows (SCREEN_TYPE 0) joined on the same PID and DATE_SERV, this stores
            ' the mean of the two readings and computes BMI as weight / (height/100)². For
            ' example, SBP 130 and 140 give 135; weight 70 and height 175 give 70 / (1.75 × 1.75)
            ' ≈ 22.857, which FORMAT(...,2) turns into 22.86.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = (B.SBP_1 + B.SBP_2)/2, A.DBP = (B.DBP_1 + B.DBP_2)/2, A.WAIST_CM = B.WAIST_CM,A.BMI = FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)", " SCREEN_TYPE = 0 AND STATUS_AF = '1' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = B.SBP_1, A.DBP = B.DBP_1 ", " SCREEN_TYPE = 0 AND STATUS_AF = '1' AND (IFNULL(SBP_1,'') = '' AND IFNULL(DBP_1,'') = '' ) ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.WAIST_CM = B.WAIST_CM", " SCREEN_TYPE = 0 AND IFNULL(B.WAIST_CM,'') <> '' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.BMI = FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)", " SCREEN_TYPE = 0 AND (IFNULL(WEIGHT,'') = '' AND IFNULL(HEIGHT,'') = '' )")

            ' Screening blood sugar comes from BSLEVEL only when BSTEST is 1 or 3, the same codes
            ' the first screening insert selected on.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = BSLEVEL ", " (BSTEST = '1' OR BSTEST = '3') AND SCREEN_TYPE = 0 AND STATUS_AF = '1' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "HA1C = LABRESULT", " LABTEST = '0531601' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = LABRESULT ", " (LABTEST = '01' OR LABTEST = '03') ")

            ' Follow-up blood pressure is used only where SBP is still empty, so values already
            ' written from screening are not overwritten.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = B.SBP,A.DBP = B.DBP", " IFNULL(A.SBP,'') = '' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.DM = '1' ", " CHRONIC LIKE 'E%' AND DATE_DIAG <=  " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.HT = '1' ", " CHRONIC LIKE 'I%' AND DATE_DIAG <=  " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")


            ' Every row still without a tier, meaning those from lab or follow-up sources that
            ' were not relabelled 7, becomes 3. The 6/5/4/3 blocks below only consider rows in
            ' tier 3.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong", " SCREEN_TYPE = '3' ", " IFNULL(SCREEN_TYPE,'') = '' ")

            '---------------------------------------GET Condition-Screen_Type = 6------------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
            ' Each config row supplies comparison operators (S1 to S8) and values (SBP1, DBP1,
            ' FBS1, HBA1C1 and their second bounds). These are concatenated into SQL text. For
            ' example, S7 ">=" with HBA1C1 "7" gives HA1C >=7. An empty S8, S6, S3 or S4 drops the
            ' matching upper-bound clause.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HA1C1 = "HA1C " & dsConfig.Tables(0).Rows(0).Item("S7") & dsConfig.Tables(0).Rows(0).Item("HBA1C1")
                HA1C2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If

                FBS1 = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS2 = " AND FBS  " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If

                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If


                SBP1 = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                DBP1 = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If
                DBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    DBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "(" & HA1C1 & HA1C2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "(" & FBS1 & FBS2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "((" & SBP1 & SBP2 & ") OR (" & DBP1 & DBP2 & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

            End If
            '##################################################################################################################################


            '---------------------------------------GET Condition-Screen_Type = 5------------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            ' Same rule building as type 6, but applied later. Rows already moved to 6 are no
            ' longer in tier 3, so they are never re-tested here; a patient ends in the first of
            ' 6, 5, 4 whose rule matches.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HA1C1 = "HA1C " & dsConfig.Tables(0).Rows(0).Item("S7") & dsConfig.Tables(0).Rows(0).Item("HBA1C1")
                HA1C2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If

                FBS1 = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS2 = " AND FBS  " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If

                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If


                SBP1 = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                DBP1 = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If
                DBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    DBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ' Each of these three statements can move a row independently; a row matching any
                ' one HbA1c, FBS or blood pressure rule moves to 5.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "(" & HA1C1 & HA1C2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "(" & FBS1 & FBS2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "((" & SBP1 & SBP2 & ") OR (" & DBP1 & DBP2 & ")) AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

            End If
            '##################################################################################################################################

            '------------------------------------------GET Condision-Screen_Type = 4------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            ' Type 4 is checked after 6 and 5, so it only sees tier 3 rows that neither of those
            ' rules matched.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HA1C1 = "HA1C " & dsConfig.Tables(0).Rows(0).Item("S7") & dsConfig.Tables(0).Rows(0).Item("HBA1C1")
                HA1C2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If

                FBS1 = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS2 = " AND FBS  " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If

                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If


                SBP1 = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                DBP1 = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If
                DBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    DBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ' The remaining rows matching a type 4 rule leave tier 3; rows matching nothing
                ' stay in tier 3.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "(" & HA1C1 & HA1C2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "(" & FBS1 & FBS2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "((" & SBP1 & SBP2 & ") OR (" & DBP1 & DBP2 & ")) AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")
            End If
            '##################################################################################################################################

            '------------------------------------------GET Condition Screen_Type = 3--------------------------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '3'")
            ' The type 3 rules are built the same way and run against rows still in tier 3.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HA1C1 = "HA1C " & dsConfig.Tables(0).Rows(0).Item("S7") & dsConfig.Tables(0).Rows(0).Item("HBA1C1")
                HA1C2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If

                FBS1 = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS2 = " AND FBS  " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If

                If dsConfig.Tables(0).Rows(0).Item("S8") <> "" Then
                    HA1C2 = " AND HA1C " & dsConfig.Tables(0).Rows(0).Item("S8") & dsConfig.Tables(0).Rows(0).Item("HBA1C2")
                End If


                SBP1 = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                DBP1 = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If
                DBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    DBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "(" & HA1C1 & HA1C2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "(" & FBS1 & FBS2 & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "((" & SBP1 & SBP2 & ") OR (" & DBP1 & DBP2 & ")) AND IFNULL(SCREEN_TYPE,'') = '3' AND (IFNULL(DM,'') = '1' OR IFNULL(HT,'') = '1')")
            End If

            '-----------------------------------------------GET Condition Screen_Type = 2-----------------------------------------------
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
            ' Types 2 and 1 work on screening rows (tier 0) rather than tier 3. Type 2 runs first,
            ' and type 1 later only considers rows still in tier 0, so type 2 takes precedence.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                ' SQLFBS and SQLDFBS hold the same lower-bound FBS text. FBS1 and FBS2 hold the
                ' same optional upper bound, built only when S6 is set.
                SQLFBS = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")

                SQLDFBS = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                FBS1 = ""
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS1 = " AND FBS " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                    FBS2 = " AND FBS " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If


                ' SQLDSBP has no space before the operator (for example SBP>=140); SQL still reads
                ' it as a comparison, the same as the spaced SQLSSBP.
                SQLSSBP = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                SQLDSBP = "SBP" & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")

                SQLSDBP = " DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")
                SQLDDBP = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                DBP2 = ""
                ' Both SBP2 and DBP2 are built here from S3 and SBP2 as an SBP upper bound. The
                ' DBP upper bound goes into SDBP2 and DDBP2 below, from S4 and DBP2.
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                    DBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If
                SDBP2 = ""
                DDBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    SDBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                    DDBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '2'", "(" & SQLFBS & FBS1 & ") AND IFNULL(SCREEN_TYPE,'') = '0'")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '2'", "((" & SQLSSBP & SBP2 & ") OR (" & SQLSDBP & SDBP2 & ")) AND IFNULL(SCREEN_TYPE,'') = '0'")

                ' After tiering, type 2 rows whose FBS meets the same bounds are flagged DM. The
                ' unquoted SCREEN_TYPE = 2 relies on the database comparing the number with the
                ' stored value.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " DM = '1' ", " SCREEN_TYPE = 2 " & " AND (" & SQLDFBS & FBS2 & ") ")

                ' HT is flagged for type 2 rows using SBP only: SQLDSBP plus the S3 bound held in
                ' DBP2. Diastolic values are not tested in this statement.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " HT = '1' ", " SCREEN_TYPE = 2 " & " AND (" & SQLDSBP & DBP2 & ") ")

            End If


            ' Type 1 repeats the type 2 construction with its own config row, on rows left in tier
            ' 0.
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '1'")
            If dsConfig.Tables(0).Rows.Count > 0 Then

                ' For type 1, SQLDFBS and SQLFBS are identical, as are FBS1 and FBS2.
                SQLDFBS = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")
                SQLFBS = "FBS " & dsConfig.Tables(0).Rows(0).Item("S5") & dsConfig.Tables(0).Rows(0).Item("FBS1")

                FBS1 = ""
                FBS2 = ""

                If dsConfig.Tables(0).Rows(0).Item("S6") <> "" Then
                    FBS1 = " AND FBS " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                    FBS2 = " AND FBS " & dsConfig.Tables(0).Rows(0).Item("S6") & dsConfig.Tables(0).Rows(0).Item("FBS2")
                End If

                SQLSSBP = "SBP " & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")
                SQLDSBP = "SBP" & dsConfig.Tables(0).Rows(0).Item("S1") & dsConfig.Tables(0).Rows(0).Item("SBP1")

                ' SQLSDBP here also has no space before the operator, which SQL accepts the same
                ' way.
                SQLSDBP = "DBP" & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")
                SQLDDBP = "DBP " & dsConfig.Tables(0).Rows(0).Item("S2") & dsConfig.Tables(0).Rows(0).Item("DBP1")

                SBP2 = ""
                DBP2 = ""
                ' As in type 2, DBP2 receives the SBP upper bound, and the DBP upper bound goes
                ' into SDBP2 and DDBP2.
                If dsConfig.Tables(0).Rows(0).Item("S3") <> "" Then
                    SBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                    DBP2 = " AND SBP " & dsConfig.Tables(0).Rows(0).Item("S3") & dsConfig.Tables(0).Rows(0).Item("SBP2")
                End If

                SDBP2 = ""
                DDBP2 = ""
                If dsConfig.Tables(0).Rows(0).Item("S4") <> "" Then
                    SDBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                    DDBP2 = " AND DBP " & dsConfig.Tables(0).Rows(0).Item("S4") & dsConfig.Tables(0).Rows(0).Item("DBP2")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '1'", "(" & SQLFBS & FBS1 & ") AND IFNULL(SCREEN_TYPE,'') = '0'")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '1'", "((" & SQLSSBP & SBP2 & ") OR (" & SQLSDBP & SDBP2 & ")) AND IFNULL(SCREEN_TYPE,'') = '0'")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " DM = '1' ", " SCREEN_TYPE = 1 " & " AND (" & SQLDFBS & FBS1 & ") ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " HT = '1' ", " SCREEN_TYPE = 1 " & " AND (" & SQLDSBP & DBP2 & ") ")
            End If
            '###########################################################################################################################################

            SuumaryData()

            ' Runs only after every insert, update and tiering step has finished, right after
            ' SuumaryData.
            ShowData()

            ' The old binding is cleared first. If the query returns no rows, the combo stays
            ' unbound instead of keeping the previous run's list.
            cboVillage.DataSource = Nothing
            ' Lists each TAMBON and VILLAGE pair in r_pingpong_sum once. TV, the concatenated
            ' codes, is the value. The label comes from the l_cat tambol name matched on
            ' PROVINCE_ID & AMPHUR_ID & TAMBOL_ID; when there is no match, IFNULL substitutes
            ' fixed text. REPLACE collapses the one no-match label with village 00 to that fixed
            ' text alone.
            SQLDT = ClsBusiness.Lc_Business.SELECT_TABLE("REPLACE(CONCAT('ต.',IFNULL(TAMBOL_NAME,'นอกเขตฯ'),' ม.', VILLAGE),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,CONCAT(A.TAMBON,A.VILLAGE) AS TV", _
                                                         "r_pingpong_sum A LEFT JOIN l_cat B ON(A.TAMBON = CONCAT(B.PROVINCE_ID,AMPHUR_ID,TAMBOL_ID))", _
                                                         " GROUP BY A.TAMBON,A.VILLAGE")
            ' Binding only happens when rows exist. Setting SelectedIndex to 0 selects the first
            ' village after the data source is in place.
            If SQLDT.Tables(0).Rows.Count > 0 Then
                With cboVillage
                    .DataSource = SQLDT.Tables(0)
                    .DisplayMember = "VILLNAME"
                    .ValueMember = "TV"
                    .SelectedIndex = 0
                End With
            End If

        Catch ex As Exception
            ' Any exception from a query or the binding ends up here. The user sees a fixed
            ' message with the program name as the caption, and ex itself is not shown.
            MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากยังไม่ข้อมูลที่ไม่ผ่านการตรวจสอบ !!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Reached only when the Try block completes without an exception.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
