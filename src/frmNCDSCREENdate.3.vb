' Builds the r_pingpong working table for the date range held in tmpDate1 and tmpDate2, then hands
' it to the form's summary and display routines. ProcessData empties the table and fills it with
' one row per patient, taking the latest in-range date from lab follow-ups, chronic follow-ups and
' NCD screening, in that order of priority. It then adds patients listed for config type 7 and
' copies lab, blood-pressure, waist and BMI values onto each row. Next it sets SCREEN_TYPE from
' the range rules in l_pingpong_config, types 6 to 3 for rows not marked '0' and types 2 and 1 for
' rows still marked '0'. Each step is an SQL statement run through the Lc_Business and
' Lc_BusinessEntity helpers, and every step reads what the earlier steps wrote, so the order of
' the statements matters.
Imports System.Data
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Math
Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs all steps one after another on the UI thread with no transaction. tmpDate1 and tmpDate2
    ''' are pasted into the SQL without quotes, so they must already hold a literal the database can
    ''' compare with DATE_SERV and DATE_DIAG.
    ''' </summary>
    Private Sub ProcessData()
        ' The wait cursor stays on until the last line, which restores the default cursor.
        Cursor.Current = Cursors.WaitCursor
        ' Each run starts from an empty table, so every NOT IN(SELECT PID FROM r_pingpong) filter
        ' below sees only rows from this run.
        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_pingpong")
        'DM HA1C
        Dim DM_tb As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,MAX(A.DATE_SERV) AS DATE_SERV", "m_labfu A JOIN m_chronic B ON(A.PID = B.PID) JOIN l_chronic C ON(B.CHRONIC = C.CODE)", _
                                                                    " WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' AND LABTEST = '0531601' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND A.PID NOT IN(SELECT PID FROM r_pingpong) GROUP BY PID")
        ' GROUP BY PID with MAX(DATE_SERV) gives one row per patient, holding the latest lab date
        ' in the range.
        If DM_tb.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DM_tb.Tables(0).Rows.Count - 1
                ' Values are wrapped in single quotes by hand. SCREEN_TYPE is not given here,
                ' unlike the screening inserts that write '0', so these rows are not treated as
                ' '0' rows by the type rules later on.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,DATE_SERV)", "'" & DM_tb.Tables(0).Rows(i).Item("PID") & "','" & DM_tb.Tables(0).Rows(i).Item("DATE_SERV") & "'")
            Next
        End If
        'DM FBS
        Dim DM_tb1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,MAX(A.DATE_SERV) AS DATE_SERV", "m_labfu A JOIN m_chronic B ON(A.PID = B.PID) JOIN l_chronic C ON(B.CHRONIC = C.CODE)", _
                                                                    " WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' AND (LABTEST = '01' OR LABTEST = '03') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND A.PID NOT IN(SELECT PID FROM r_pingpong) GROUP BY PID")
        ' This query runs after the insert above, so it skips every PID already added. Each PID
        ' gets at most one row from the five source queries, and the earliest source wins.
        If DM_tb1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DM_tb1.Tables(0).Rows.Count - 1
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,DATE_SERV)", "'" & DM_tb1.Tables(0).Rows(i).Item("PID") & "','" & DM_tb1.Tables(0).Rows(i).Item("DATE_SERV") & "'")
            Next
        End If
        'DM CHRONIC
        Dim DM_tb2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,MAX(A.DATE_SERV) AS DATE_SERV", " m_chronicfu A JOIN m_chronic B ON(A.PID = B.PID) JOIN l_chronic C ON(B.CHRONIC = C.CODE)", _
                                                                    " WHERE DMHT = 'Y' AND A.STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND A.PID NOT IN(SELECT PID FROM r_pingpong) GROUP BY PID")
        ' Reads chronic follow-up visits (m_chronicfu) for patients with DMHT = 'Y' who have no
        ' lab row in the range yet.
        If DM_tb2.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DM_tb2.Tables(0).Rows.Count - 1
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,DATE_SERV)", "'" & DM_tb2.Tables(0).Rows(i).Item("PID") & "','" & DM_tb2.Tables(0).Rows(i).Item("DATE_SERV") & "'")
            Next
        End If
        'sceening BS
        Dim BS_tb As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,MAX(A.DATE_SERV) AS DATE_SERV", "m_ncdscreen A ", _
                                                                    " WHERE A.STATUS_AF <> '8' AND (BSTEST = '1' OR BSTEST = '3') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND A.PID NOT IN(SELECT PID FROM r_pingpong) GROUP BY PID")
        ' Screening rows get SCREEN_TYPE '0'. Only these rows can later receive types 2 or 1.
        If BS_tb.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To BS_tb.Tables(0).Rows.Count - 1
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,DATE_SERV,SCREEN_TYPE)", "'" & BS_tb.Tables(0).Rows(i).Item("PID") & "','" & BS_tb.Tables(0).Rows(i).Item("DATE_SERV") & "'" & ",'0'")
            Next
        End If
        'sceening HA1C
        Dim BS_tb1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,MAX(A.DATE_SERV) AS DATE_SERV", "m_ncdscreen A ", _
                                                                   " WHERE A.STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND A.PID NOT IN(SELECT PID FROM r_pingpong) GROUP BY PID")
        ' Unlike the query above, this one has no BSTEST filter, so it takes every remaining
        ' screened PID with a record in the range.
        If BS_tb1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To BS_tb1.Tables(0).Rows.Count - 1
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,DATE_SERV,SCREEN_TYPE)", "'" & BS_tb1.Tables(0).Rows(i).Item("PID") & "','" & BS_tb1.Tables(0).Rows(i).Item("DATE_SERV") & "'" & ",'0'")
            Next
        End If
        'CONFIG 7
        Dim SCREEN_CONFIG7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        ' If no type 7 config row exists, this block is skipped and no row gets type 7 or the
        ' diagnosis-list flags.
        If SCREEN_CONFIG7.Tables(0).Rows.Count > 0 Then
            ' Only the first config row is used. DIAGCODE is a comma-separated list of chronic
            ' codes.
            Dim diagcode As String = SCREEN_CONFIG7.Tables(0).Rows(0).Item("DIAGCODE")
            ' Replace turns the list into an SQL IN list. For example "E11,I10" becomes
            ' IN('E11','I10'). Patients need TYPEDISCH '03' to be picked here; no date filter
            ' applies.
            Dim diag_re As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE CHRONIC IN('" & diagcode.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            If diag_re.Tables(0).Rows.Count > 0 Then
                For k As Integer = 0 To diag_re.Tables(0).Rows.Count - 1
                    ' Adds a new row with no DATE_SERV, even when the PID is already in the table
                    ' from an earlier step.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_pingpong (PID,SCREEN_TYPE)", "'" & diag_re.Tables(0).Rows(k).Item("PID") & "','" & 7 & "'")
                    ' Sets every row for this PID to type 7, including a row added earlier from
                    ' lab or screening data, which may have held '0'.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong", " SCREEN_TYPE = '7' ", " PID =  '" & diag_re.Tables(0).Rows(k).Item("PID") & "'")
                Next
            End If
            ' Sets DM on every row whose patient has a listed code starting with E. Unlike the
            ' query above, this one has no TYPEDISCH filter.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.DM = '1' ", " CHRONIC IN('" & diagcode.Replace(",", "','") & "') AND CHRONIC LIKE 'E%' ")
            ' Same as the DM update, but for listed codes starting with I, which set HT.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.HT = '1' ", " CHRONIC IN('" & diagcode.Replace(",", "','") & "') AND CHRONIC LIKE 'I%' ")
        End If
        ' Copies the lab result from the same patient and the same DATE_SERV, so the value comes
        ' from the visit stored in the row. If several lab rows match, the database chooses which
        ' one is written.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "HA1C = LABRESULT", " LABTEST = '0531601' ")
        ' Fills FBS the same way, from either of the two lab test codes used for the FBS source
        ' query.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = LABRESULT", " (LABTEST = '01' OR LABTEST = '03') ")
        ' IFNULL(A.SBP,'') = '' treats NULL and empty alike, so only rows with no SBP yet take the
        ' chronic follow-up readings.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = B.SBP,A.DBP = B.DBP", " IFNULL(A.SBP,'') = '' ")
        ' Sets DM from any chronic code starting with E diagnosed on or before the end of the
        ' range, whatever the row's source.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.DM = '1' ", " CHRONIC LIKE 'E%' AND DATE_DIAG <=  " & tmpDate2 & " ")
        ' Sets HT the same way, from codes starting with I.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.HT = '1' ", " CHRONIC LIKE 'I%' AND DATE_DIAG <=  " & tmpDate2 & " ")
        'TEST
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = (B.SBP_1 + B.SBP_2)/2, A.DBP = (B.DBP_1 + B.DBP_2)/2, A.WAIST_CM = B.WAIST_CM,A.BMI = FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)", " SCREEN_TYPE = 0 AND STATUS_AF = '1' ")
        ' Comes after the update that stores the mean of two readings (SBP_1 130 and SBP_2 140
        ' give 135) on screening rows where STATUS_AF is '1'.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = B.SBP_1, A.DBP = B.DBP_1 ", " SCREEN_TYPE = 0 AND STATUS_AF = '1' AND (IFNULL(SBP_1,'') = '' AND IFNULL(DBP_1,'') = '' ) ")
        ' Copies the waist measurement only when the screening record has a value, so an empty
        ' source never overwrites one.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.WAIST_CM = B.WAIST_CM", " SCREEN_TYPE = 0 AND IFNULL(B.WAIST_CM,'') <> '' ")
        ' BMI is weight over height in metres squared, rounded by FORMAT to two places. For
        ' example, 70 kg at 175 cm gives 70 / (1.75 * 1.75) = 22.86.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.BMI = FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)", " SCREEN_TYPE = 0 AND (IFNULL(WEIGHT,'') = '' AND IFNULL(HEIGHT,'') = '' )")
        ' On screening rows, FBS is taken from the blood sugar level of the screening record when
        ' BSTEST is 1 or 3.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = BSLEVEL ", " (BSTEST = '1' OR BSTEST = '3') AND SCREEN_TYPE = 0 AND STATUS_AF = '1' ")
        'confing 6
        Dim HBA1C_FBS1 As String
        Dim HBA1C1 As String
        Dim FBS1 As String
        Dim FBS2 As String
        Dim SBP_DBP1 As String
        Dim SBP1 As String
        Dim DBP1 As String
        Dim DBP2 As String
        ' Each config row holds an operator and value pair for HA1C, FBS, SBP and DBP. S1 to S8
        ' are the operators; SBP1/SBP2, DBP1/DBP2, FBS1/FBS2 and HBA1C1/HBA1C2 are the values.
        Dim SCREEN_CONFIG6 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
        ' With no type 6 row, the strings stay unset and no row gets type 6.
        If SCREEN_CONFIG6.Tables(0).Rows.Count > 0 Then
            ' Operator and value are joined straight onto the column name. For example, S7 ">="
            ' with HBA1C1 "6.5" gives "HA1C >=6.5".
            HBA1C_FBS1 = "HA1C " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S7") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("HBA1C1")
            HBA1C1 = ""
            ' An empty S8 leaves the HA1C test one-sided. Otherwise an upper bound is added, for
            ' example " AND HA1C <7".
            If SCREEN_CONFIG6.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C1 = " AND HA1C " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("HBA1C2")
            End If
            ' The FBS range is built the same way, from S5/FBS1 and the optional S6/FBS2.
            FBS1 = "FBS " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("FBS1")
            FBS2 = ""
            If SCREEN_CONFIG6.Tables(0).Rows(0).Item("S6") <> "" Then
                FBS2 = " AND FBS  " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("FBS2")
            End If
            If SCREEN_CONFIG6.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C1 = " AND HA1C " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("HBA1C2")
            End If
            ' Builds the first SBP and DBP tests from S1 and S2. Their optional second bounds come
            ' from S3 and S4 below.
            SBP_DBP1 = "SBP " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("SBP1")
            DBP1 = "DBP " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("DBP1")
            SBP1 = ""
            ' An empty S3 leaves SBP with only its first bound.
            If SCREEN_CONFIG6.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP1 = " AND SBP " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("SBP2")
            End If
            DBP2 = ""
            ' An empty S4 leaves DBP with only its first bound.
            If SCREEN_CONFIG6.Tables(0).Rows(0).Item("S4") <> "" Then
                DBP2 = " AND DBP " & SCREEN_CONFIG6.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG6.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "(" & HBA1C_FBS1 & HBA1C1 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Each of the three tests (HA1C, FBS, blood pressure) is enough on its own to set type
            ' 6. Rows with SCREEN_TYPE '0' are excluded; NULL counts as '' and so is included, as
            ' are rows already marked 7.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "(" & FBS1 & FBS2 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' The blood pressure test matches when either pressure is in range. For example: ((SBP
            ' >=140 AND SBP <160) OR (DBP >=90 AND DBP <100)).
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '6'", "((" & SBP_DBP1 & SBP1 & ") OR (" & DBP1 & DBP2 & ")) AND IFNULL(SCREEN_TYPE,'') <> '0'")
        End If

        'confing 5
        Dim HBA1C_FBS4 As String
        Dim HBA1C5 As String
        Dim FBS4 As String
        Dim FBS5 As String
        Dim SBP_DBP4 As String
        Dim SBP4 As String
        Dim DBP4 As String
        Dim DBP5 As String
        ' Type 5 runs after type 6 with the same '0' exclusion, so a row that fits both ranges
        ' ends up as 5.
        Dim SCREEN_CONFIG5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
        If SCREEN_CONFIG5.Tables(0).Rows.Count > 0 Then
            HBA1C_FBS4 = "HA1C " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S7") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("HBA1C1")
            HBA1C5 = ""
            If SCREEN_CONFIG5.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C5 = " AND HA1C " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS4 = "FBS " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("FBS1")
            FBS5 = ""
            If SCREEN_CONFIG5.Tables(0).Rows(0).Item("S6") <> "" Then
                FBS5 = " AND FBS  " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("FBS2")
            End If
            If SCREEN_CONFIG5.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C5 = " AND HA1C " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("HBA1C2")
            End If
            SBP_DBP4 = "SBP " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("SBP1")
            DBP4 = "DBP " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("DBP1")
            SBP4 = ""
            If SCREEN_CONFIG5.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP4 = " AND SBP " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("SBP2")
            End If
            DBP5 = ""
            If SCREEN_CONFIG5.Tables(0).Rows(0).Item("S4") <> "" Then
                DBP5 = " AND DBP " & SCREEN_CONFIG5.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG5.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "(" & HBA1C_FBS4 & HBA1C5 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same FBS rule as type 6, with the type 5 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "(" & FBS4 & FBS5 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same blood pressure rule as type 6, with the type 5 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '5'", "((" & SBP_DBP4 & SBP4 & ") OR (" & DBP4 & DBP5 & ")) AND IFNULL(SCREEN_TYPE,'') <> '0'")
        End If
        'confing 4
        Dim HBA1C_FBS7 As String
        Dim HBA1C8 As String
        Dim FBS7 As String
        Dim FBS8 As String
        Dim SBP_DBP7 As String
        Dim SBP8 As String
        Dim DBP7 As String
        Dim DBP8 As String
        ' Type 4 overwrites types 6 and 5 wherever its ranges also match.
        Dim SCREEN_CONFIG4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
        If SCREEN_CONFIG4.Tables(0).Rows.Count > 0 Then
            HBA1C_FBS7 = "HA1C " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S7") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("HBA1C1")
            HBA1C8 = ""
            If SCREEN_CONFIG4.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C8 = " AND HA1C " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS7 = "FBS " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("FBS1")
            FBS8 = ""
            If SCREEN_CONFIG4.Tables(0).Rows(0).Item("S6") <> "" Then
                FBS8 = " AND FBS  " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("FBS2")
            End If
            If SCREEN_CONFIG4.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C8 = " AND HA1C " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("HBA1C2")
            End If
            SBP_DBP7 = "SBP " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("SBP1")
            DBP7 = "DBP " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("DBP1")
            SBP8 = ""
            If SCREEN_CONFIG4.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP8 = " AND SBP " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("SBP2")
            End If
            DBP8 = ""
            If SCREEN_CONFIG4.Tables(0).Rows(0).Item("S4") <> "" Then
                DBP8 = " AND DBP " & SCREEN_CONFIG4.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG4.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "(" & HBA1C_FBS7 & HBA1C8 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same FBS rule as type 6, with the type 4 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "(" & FBS7 & FBS8 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same blood pressure rule as type 6, with the type 4 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '4'", "((" & SBP_DBP7 & SBP8 & ") OR (" & DBP7 & DBP8 & ")) AND IFNULL(SCREEN_TYPE,'') <> '0'")
        End If
        'confing 3
        Dim HBA1C_FBS10 As String
        Dim HBA1C11 As String
        Dim FBS10 As String
        Dim FBS11 As String
        Dim SBP_DBP10 As String
        Dim SBP11 As String
        Dim DBP10 As String
        Dim DBP11 As String
        ' Type 3 is the last of these, so its ranges take priority. For example, a row inside both
        ' the type 6 HA1C range and the type 3 blood pressure range ends as '3'.
        Dim SCREEN_CONFIG3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '3'")
        If SCREEN_CONFIG3.Tables(0).Rows.Count > 0 Then
            HBA1C_FBS10 = "HA1C " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S7") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("HBA1C1")
            HBA1C11 = ""
            If SCREEN_CONFIG3.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C11 = " AND HA1C " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS10 = "FBS " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("FBS1")
            FBS11 = ""
            If SCREEN_CONFIG3.Tables(0).Rows(0).Item("S6") <> "" Then
                FBS11 = " AND FBS  " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("FBS2")
            End If
            If SCREEN_CONFIG3.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1C11 = " AND HA1C " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S8") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("HBA1C2")
            End If
            SBP_DBP10 = "SBP " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("SBP1")
            DBP10 = "DBP " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("DBP1")
            SBP11 = ""
            If SCREEN_CONFIG3.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP11 = " AND SBP " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("SBP2")
            End If
            DBP11 = ""
            If SCREEN_CONFIG3.Tables(0).Rows(0).Item("S4") <> "" Then
                DBP11 = " AND DBP " & SCREEN_CONFIG3.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG3.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "(" & HBA1C_FBS10 & HBA1C11 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same FBS rule as type 6, with the type 3 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "(" & FBS10 & FBS11 & ") AND IFNULL(SCREEN_TYPE,'') <> '0'")
            ' Same blood pressure rule as type 6, with the type 3 values.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '3'", "((" & SBP_DBP10 & SBP11 & ") OR (" & DBP10 & DBP11 & ")) AND IFNULL(SCREEN_TYPE,'') <> '0'")
        End If
        'confing 2
        Dim HBA1C_FBS13 As String
        Dim FBS16 As String
        Dim HBA1C_FBS14 As String
        Dim SBP_DBP16 As String
        Dim HBA1C_DBP16 As String
        Dim SBP_DBP19 As String
        Dim DBP19 As String
        Dim HBA1C_FBS19 As String = ""
        Dim HBA1C_FBS20 As String = ""
        Dim SBP_DBP17 As String = ""
        Dim SBP_DBP20 As String = ""
        Dim DBP20 As String
        ' Types 2 and 1 use only FBS and blood pressure, with no HA1C test, and apply only to rows
        ' still marked '0'.
        Dim SCREEN_CONFIG2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
        If SCREEN_CONFIG2.Tables(0).Rows.Count > 0 Then
            ' Two identical FBS strings are built: one picks the type, the other sets the DM flag.
            HBA1C_FBS13 = "FBS " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("FBS1")
            FBS16 = "FBS " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("FBS1")
            If SCREEN_CONFIG2.Tables(0).Rows(0).Item("S6") <> "" Then
                HBA1C_FBS19 = " AND FBS " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("FBS2")
                HBA1C_FBS20 = " AND FBS " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("FBS2")
            End If
            SBP_DBP16 = "SBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("SBP1")
            ' The missing space is harmless; for example "SBP>=140" is still valid SQL.
            HBA1C_DBP16 = "SBP" & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("SBP1")
            DBP19 = " DBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("DBP1")
            DBP20 = "DBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("DBP1")

            If SCREEN_CONFIG2.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP_DBP17 = " AND SBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("SBP2")
                SBP_DBP20 = " AND SBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("SBP2")
            End If
            HBA1C_FBS14 = ""
            SBP_DBP19 = ""
            If SCREEN_CONFIG2.Tables(0).Rows(0).Item("S4") <> "" Then
                HBA1C_FBS14 = " AND DBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("DBP2")
                SBP_DBP19 = " AND DBP " & SCREEN_CONFIG2.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG2.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp

            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '2'", "(" & HBA1C_FBS13 & HBA1C_FBS19 & ") AND IFNULL(SCREEN_TYPE,'') = '0'")
            ' Only rows that the FBS rule above did not already change to '2' are tested against
            ' the blood pressure ranges.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '2'", "((" & SBP_DBP16 & SBP_DBP17 & ") OR (" & DBP19 & HBA1C_FBS14 & ")) AND IFNULL(SCREEN_TYPE,'') = '0'")
            ' DM is set only for type 2 rows inside the FBS range. Rows that got type 2 from blood
            ' pressure alone keep their DM value.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " DM = '1' ", " SCREEN_TYPE = 2  AND (" & FBS16 & HBA1C_FBS20 & ") ")
            ' HT is set from the SBP range only. A row that got type 2 through DBP alone does not
            ' get HT here.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " HT = '1' ", " SCREEN_TYPE = 2  AND (" & HBA1C_DBP16 & SBP_DBP20 & ") ")
        End If
        'CONFIG 1
        Dim HBA1C_FBS1_FBS As String
        Dim FBS1_FBS As String
        Dim SBP_DBP1_FBS2 As String
        Dim SBP1_FBS3 As String
        Dim DBP1_FBS As String
        Dim DBP1_FBS_DBP1 As String
        Dim HBA1C_FBS2_FBS_nomal As String = ""
        Dim HBA1C_FBS3_FBS_nomal As String = ""
        Dim SBP1_DBP1_nomal As String = ""
        Dim SBP2_DBP2_nomal As String = ""
        Dim SBP12_SBP_nomal As String
        Dim SBP_SBP_nomal As String
        ' Type 1 runs after type 2, so it can only claim rows still marked '0'. Type 2 wins when a
        ' row fits both.
        Dim SCREEN_CONFIG1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '1'")
        If SCREEN_CONFIG1.Tables(0).Rows.Count > 0 Then
            HBA1C_FBS1_FBS = "FBS " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("FBS1")
            FBS1_FBS = "FBS " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S5") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("FBS1")

            If SCREEN_CONFIG1.Tables(0).Rows(0).Item("S6") <> "" Then
                HBA1C_FBS2_FBS_nomal = " AND FBS " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("FBS2")
                HBA1C_FBS3_FBS_nomal = " AND FBS " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S6") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("FBS2")
            End If
            SBP_DBP1_FBS2 = "SBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("SBP1")
            SBP1_FBS3 = "SBP" & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S1") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("SBP1")
            DBP1_FBS = "DBP" & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("DBP1")
            DBP1_FBS_DBP1 = "DBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S2") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("DBP1")

            If SCREEN_CONFIG1.Tables(0).Rows(0).Item("S3") <> "" Then
                SBP1_DBP1_nomal = " AND SBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("SBP2")
                SBP2_DBP2_nomal = " AND SBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S3") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("SBP2")
            End If
            SBP12_SBP_nomal = ""
            SBP_SBP_nomal = ""
            If SCREEN_CONFIG1.Tables(0).Rows(0).Item("S4") <> "" Then
                SBP12_SBP_nomal = " AND DBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("DBP2")
                SBP_SBP_nomal = " AND DBP " & SCREEN_CONFIG1.Tables(0).Rows(0).Item("S4") & SCREEN_CONFIG1.Tables(0).Rows(0).Item("DBP2")
            End If
            'update sbp

            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '1'", "(" & HBA1C_FBS1_FBS & HBA1C_FBS2_FBS_nomal & ") AND IFNULL(SCREEN_TYPE,'') = '0'")
            ' The DBP test uses the S2/DBP1 bound and the optional S4/DBP2 bound. Either pressure
            ' in range gives type 1.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong", "SCREEN_TYPE = '1'", "((" & SBP_DBP1_FBS2 & SBP1_DBP1_nomal & ") OR (" & DBP1_FBS & SBP12_SBP_nomal & ")) AND IFNULL(SCREEN_TYPE,'') = '0'")
            ' As for type 2, DM is set only from the FBS range.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " DM = '1' ", " SCREEN_TYPE = 1  AND (" & FBS1_FBS & HBA1C_FBS3_FBS_nomal & ") ")
            ' As for type 2, HT is set only from the SBP range.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong ", " HT = '1' ", " SCREEN_TYPE = 1  AND (" & SBP1_FBS3 & SBP2_DBP2_nomal & ") ")
        End If
        'UPDATE SBP_DBP
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "HA1C = LABRESULT", " LABTEST = '0531601' AND SCREEN_TYPE IN('7','6','5','4','3')")
        ' Copies the FBS value again for the same rows, from either FBS lab code.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = LABRESULT", " (LABTEST = '01' OR LABTEST = '03') AND SCREEN_TYPE IN('7','6','5','4','3')")
        ' Unlike the earlier SBP/DBP fill, this one has no empty check, so chronic follow-up
        ' readings replace any existing SBP and DBP on rows typed 7 to 3.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_pingpong A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.SBP = B.SBP,A.DBP = B.DBP", " A.SCREEN_TYPE IN('7','6','5','4','3')")
        'UPDATE IF HAVE DM YEARLY
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.DM = '1' ", " CHRONIC LIKE 'E%' AND DATE_DIAG <=  " & tmpDate2 & " ")
        ' Sets DM (codes starting with E) and HT (codes starting with I) again after typing, still
        ' limited to diagnoses dated on or before the end of the range. These updates only set
        ' flags to '1' and never clear them.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_pingpong A JOIN m_chronic B ON(A.PID = B.PID) ", " A.HT = '1' ", " CHRONIC LIKE 'I%' AND DATE_DIAG <=  " & tmpDate2 & " ")
        ' Called only after every insert and update to r_pingpong in this method has finished.
        Call SuumaryData()
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
End Class
