' Each button handler here runs a one-off data job between two databases. Lc_Business and
' Lc_BusinessEntity read and write the local tables (m_service, m_ncdscreen, l_drugprice,
' d_drug_dose, at_chiefcomp, n_506), and Lc_Business2 reads the second database
' (ncdpersonscreenall, drugitems, opdscreen and others). Handlers share no state except the
' module-level vHcode, vUSERID and vProgram, and they can run in any order. Buttons 12, 13 and 15
' report completion with a message box, and buttons 10, 11 and 14 only reset the cursor.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusiness2
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ClsDataAccess2
Imports System.Data.SqlClient
Imports ThaiIDCard
Imports Microsoft.Reporting

Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates one m_ncdscreen row for each diagnosed service visit that has no row yet, using NCD
    ''' screening data from the second database found by matching its visitno to the local SEQ.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Dim dsPatientproce As DataSet
        Dim dsPatient As DataSet
        Dim dsScreen As DataSet
        Dim vc As String = ""
        Dim vSEQ As String = ""
        Dim vDateServ As String = ""
        Dim vServplace As String = ""
        Dim vProvider As String = ""
        Dim vDateUpdate As String
        vDateServ = ""
        vProvider = ""
        ' The first four characters of the server time are read as a year, reduced by 543 and
        ' joined to the next ten characters. For example, a leading 2566 becomes 2023. This is
        ' computed once, so every row inserted in this run gets the same D_UPDATE.
        vDateUpdate = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Cursor.Current = Cursors.WaitCursor
        ' GROUP BY A.SEQ gives one row per visit even when the visit has several diagnoses, so
        ' each SEQ is looked up at most once.
        dsPatientproce = Lc_Business.SELECT_TABLE("A.SEQ,A.DATE_SERV,SERVPLACE,PROVIDER", "m_service A JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ)", " WHERE A.STATUS_AF = '1' GROUP BY A.SEQ ORDER BY A.SEQ ")
        If dsPatientproce.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsPatientproce.Tables(0).Rows.Count - 1
                vSEQ = dsPatientproce.Tables(0).Rows(i).Item("SEQ")
                vServplace = dsPatientproce.Tables(0).Rows(i).Item("SERVPLACE")
                vDateServ = dsPatientproce.Tables(0).Rows(i).Item("DATE_SERV")
                vProvider = dsPatientproce.Tables(0).Rows(i).Item("PROVIDER")
                ' Only the first matching screening row is used below. The LEFT JOIN keeps
                ' screening rows that have no blood-sugar record, leaving BSTEST and SUGARNUMDIGIT
                ' as DBNull.
                dsPatient = Lc_Business2.SELECT_TABLE_db2("PID,IFNULL(SMOKE,'') AS SMOKE,IFNULL(ALCOHOL,'') AS ALCOHOL,SCREEN_Q1,HTFAMILY,WEIGHT,HEIGHT,WAIST,HBP_S1,HBP_D1,HBP_S2,HBP_D2,BSTEST,SUGARNUMDIGIT", " ncdpersonscreenall A  LEFT JOIN visitlabsugarblood B ON(A.visitno = B.visitno) ", " WHERE  A.visitno = '" & vSEQ & "'")
                If dsPatient.Tables(0).Rows.Count > 0 Then

                    Dim vPID As String = dsPatient.Tables(0).Rows(0).Item("PID")
                    Dim vSmock As String = dsPatient.Tables(0).Rows(0).Item("SMOKE")
                    Dim vAlcohol As String = dsPatient.Tables(0).Rows(0).Item("ALCOHOL")
                    ' Replace changes every "0" character, not just a lone zero. "0" becomes "2"
                    ' and "10" becomes "12". The result is written to the DMFAMILY column.
                    Dim vScreenAlcohol As String = dsPatient.Tables(0).Rows(0).Item("SCREEN_Q1").ToString.Replace("0", "2")
                    Dim vHTFamily As String = dsPatient.Tables(0).Rows(0).Item("HTFAMILY")
                    Dim vWeight As String = ""
                    Dim vHeight As String = ""
                    Dim vWaist As String = ""
                    Dim vBPS As String = ""
                    Dim vBPD As String = ""
                    Dim vBPD2 As String = ""
                    Dim vBPS2 As String = ""
                    Dim vBSTest As String = ""
                    Dim vBS As String = ""

                    ' Weight keeps one decimal (62 becomes "62.0"). Height, waist and the first
                    ' pressures go through CInt, so fractions are dropped by rounding: 170.4
                    ' becomes "170".
                    vWeight = CDbl(dsPatient.Tables(0).Rows(0).Item("WEIGHT")).ToString("0.0")
                    vHeight = CInt(dsPatient.Tables(0).Rows(0).Item("HEIGHT")).ToString("0")
                    vWaist = CInt(dsPatient.Tables(0).Rows(0).Item("WAIST")).ToString("0")
                    vBPS = CInt(dsPatient.Tables(0).Rows(0).Item("HBP_S1")).ToString("0")
                    vBPD = CInt(dsPatient.Tables(0).Rows(0).Item("HBP_D1")).ToString("0")

                    vBPS2 = ""
                    vBPD2 = ""
                    ' When no second blood-pressure reading exists, the first reading is repeated,
                    ' so SBP_2 and DBP_2 are never left empty.
                    If Not IsDBNull(dsPatient.Tables(0).Rows(0).Item("HBP_S2")) Then
                        vBPS2 = CInt(dsPatient.Tables(0).Rows(0).Item("HBP_S2")).ToString("0")
                    Else
                        vBPS2 = vBPS
                    End If
                    If Not IsDBNull(dsPatient.Tables(0).Rows(0).Item("HBP_D2")) Then
                        vBPD2 = CInt(dsPatient.Tables(0).Rows(0).Item("HBP_D2")).ToString("0")
                    Else
                        vBPD2 = vBPD
                    End If

                    vBSTest = ""
                    vBS = ""
                    If Not IsDBNull(dsPatient.Tables(0).Rows(0).Item("BSTEST")) Then
                        vBSTest = dsPatient.Tables(0).Rows(0).Item("BSTEST")
                    Else
                        vBSTest = ""
                    End If
                    If Not IsDBNull(dsPatient.Tables(0).Rows(0).Item("SUGARNUMDIGIT")) Then
                        ' Sugar level is written with two decimals, e.g. 105 becomes "105.00". A
                        ' missing value stays an empty string.
                        vBS = CDbl(dsPatient.Tables(0).Rows(0).Item("SUGARNUMDIGIT")).ToString("0.00")
                    Else
                        vBS = ""
                    End If
                    dsScreen = Lc_Business.SELECT_TABLE("SEQ", "m_ncdscreen", " WHERE SEQ = '" & vSEQ & "'")
                    ' The existence check on SEQ lets the button be pressed again without
                    ' inserting duplicate screening rows for the same visit.
                    If dsScreen.Tables(0).Rows.Count = 0 Then
                        ' The hospital code fills both HOSPCODE and SCREENPLACE. SEQ is inserted
                        ' unquoted, and new rows get STATUS_AF '2'.
                        Lc_BusinessEntity.Insertm_table("m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                                        "'" & vHcode & "','" & MySqlHelper.EscapeString(vPID) & "'," & vSEQ & ",'" & vDateServ & "','" & vServplace & "','" & MySqlHelper.EscapeString(vSmock) & "','" & MySqlHelper.EscapeString(vAlcohol) & "','" & MySqlHelper.EscapeString(vScreenAlcohol) & "','" & MySqlHelper.EscapeString(vHTFamily) & "','" & vWeight & "','" & vHeight & "','" & vWaist & "','" & vBPS & "','" & vBPD & "','" & vBPS2 & "','" & vBPD2 & "','" & vBS & "','" & MySqlHelper.EscapeString(vBSTest) & "','" & vHcode & "','" & vProvider & "','" & vDateUpdate & "','" & vUSERID & "','2'")
                    End If

                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies SEQ from m_service into m_charge_opd rows whose SEQ is NULL or empty, matching on
    ''' both PID and DATE_SERV. Rows that already have a SEQ are left alone.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Cursor.Current = Cursors.WaitCursor
        Lc_BusinessEntity.Updatem_table(" m_charge_opd A JOIN m_service B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV) ", " A.SEQ = B.SEQ ", " IFNULL(A.SEQ,'') = ''")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Has two stages. First it refreshes indication and warning text in l_drugprice from the
    ''' second database's drug items. Then it rebuilds d_drug_dose from the distinct drug/usage
    ''' pairs found in prescriptions.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        Dim dsMap As DataSet
        Dim dsDrug As DataSet
        ' A failed connection to the second database is reported with a message box.
        If Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Dim vIndication As String = ""
        Dim vWarning As String = ""
        Dim vDateUpdate As String
        Dim vDrugID As Object
        Cursor.Current = Cursors.WaitCursor
        ' IFNULL already turns missing therapeutic and hint text into empty strings, so the checks
        ' below leave both values "" for such drugs. The matching l_drugprice columns are then
        ' overwritten with empty text.
        dsMap = Lc_Business2.SELECT_TABLE_db2("DID,IFNULL(THERAPEUTIC,'') AS DRUGPROPERTIES,IFNULL(HINTTEXT,'') AS DRUGCAUTION", "drugitems A LEFT JOIN drughint B ON(A.HINTCODE = B.HC)", " WHERE IFNULL(DID,'') <> '' ")
        If dsMap.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsMap.Tables(0).Rows.Count - 1
                vIndication = ""
                vWarning = ""
                If dsMap.Tables(0).Rows(i).Item("DRUGPROPERTIES") <> "" Then
                    vIndication = dsMap.Tables(0).Rows(i).Item("DRUGPROPERTIES").ToString
                End If
                If dsMap.Tables(0).Rows(i).Item("DRUGCAUTION") <> "" Then
                    vWarning = dsMap.Tables(0).Rows(i).Item("DRUGCAUTION").ToString
                End If
                vDrugID = dsMap.Tables(0).Rows(i).Item("DID")
                vDateUpdate = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' Every l_drugprice row whose DIDSTD equals the drug ID is updated. D_UPDATE is
                ' recomputed per drug using the same minus-543 year rule as the other handlers.
                Lc_BusinessEntity.Updatem_table("l_drugprice", "INDICATION = '" & MySqlHelper.EscapeString(vIndication) & "',WARNING = '" & MySqlHelper.EscapeString(vWarning) & "',D_UPDATE = '" & vDateUpdate & "',USER_REC = '" & vUSERID & "'", " DIDSTD = '" & MySqlHelper.EscapeString(vDrugID.ToString) & "'")
            Next
        End If
        ' d_drug_dose is emptied before the read, so each run rebuilds the table from scratch
        ' rather than merging into it.
        Lc_BusinessEntity.Turncate_table("d_drug_dose")

        Dim dsDrugDose As DataSet
        Dim vDruguse As String
        Dim vDoseDescription As String
        Dim vDrugID_dose As String
        Dim vDateUpdate_dose As String
        ' MySQL CONCAT returns NULL if any part is NULL, so the IFNULL filter drops usages missing
        ' any of NAME1 to NAME3. GROUP BY DID, DRUGUSAGE yields one dose row per drug and usage
        ' pair. One word in NAME1 is rewritten before the parts are joined with spaces.
        dsDrugDose = Lc_Business2.SELECT_TABLE_db2("DID,CONCAT(REPLACE(NAME1,'รับประทาน','กิน'),' ',NAME2,' ',NAME3) AS DOSEDESCRIPTION,A.DRUGUSAGE", " opitemrece A JOIN drugusage B ON(A.DRUGUSAGE = B.DRUGUSAGE) JOIN drugitems C ON(A.ICODE = C.ICODE)  ", " WHERE IFNULL(DID,'') <> '' AND IFNULL(CONCAT(NAME1,' ',NAME2,' ',NAME3),'') <> ''  GROUP BY DID,A.DRUGUSAGE ORDER BY DID  ")
        If dsDrugDose.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsDrugDose.Tables(0).Rows.Count - 1
                vDrugID_dose = dsDrugDose.Tables(0).Rows(i).Item("DID")
                vDoseDescription = dsDrugDose.Tables(0).Rows(i).Item("DOSEDESCRIPTION")
                vDruguse = dsDrugDose.Tables(0).Rows(i).Item("DRUGUSAGE")
                vDateUpdate_dose = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' The usage code is kept in OLD_CODE, DOSE_PREFIX is left empty, and STATUS_AF is
                ' set to '1'.
                Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,USER_REC,D_UPDATE,STATUS_AF,OLD_CODE,DOSE_PREFIX)", _
                                                "'" & MySqlHelper.EscapeString(vDrugID_dose) & "','" & MySqlHelper.EscapeString(vDoseDescription) & "','" & vUSERID & "','" & vDateUpdate_dose & "','1','" & MySqlHelper.EscapeString(vDruguse) & "',''")
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Fills missing weight, height or waist on m_service rows from the second database's OPD
    ''' screening record, joined through ovst_seq on SEQ_ID.
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        Dim dsMap As DataSet
        Dim dsMage As DataSet
        Dim vSEQ As String
        Dim vSEQ_TB As String
        Dim vWeight As String
        Dim vHight As String
        Dim vWaist As String

        If Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor

        ' A row is selected if any one of the three measurements is NULL or empty. All three are
        ' then overwritten together.
        dsMage = Lc_Business.SELECT_TABLE("PID,IFNULL(SEQ,'') AS SEQ", "m_service", " WHERE IFNULL(WEIGHT,'') = '' OR IFNULL(HEIGHT,'') = '' OR IFNULL(WAIST_CM,'') = ''   ")
        If dsMage.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsMage.Tables(0).Rows.Count - 1
                vSEQ = ""
                vSEQ_TB = ""
                ' A service without a SEQ keeps vSEQ_TB as "", so the lookup searches for SEQ_ID =
                ' ''.
                If dsMage.Tables(0).Rows(i).Item("SEQ").ToString <> "" Then
                    vSEQ_TB = dsMage.Tables(0).Rows(i).Item("SEQ").ToString
                End If

                ' FORMAT turns a NULL measurement into "0" or "0.0", so an unmeasured value is
                ' stored as zero. That service then no longer matches the empty-value filter on
                ' later runs. FORMAT also adds thousands separators and rounds, e.g. 165.6 to
                ' "166". Only the first matched screening row is used.
                dsMap = Lc_Business2.SELECT_TABLE_db2("B.VN,FORMAT(IFNULL(BPS,0),0) AS BPS,FORMAT(IFNULL(BPD,0),0) AS BPD,FORMAT(IFNULL(BW,0),1) WEIGHT,FORMAT(IFNULL(WAIST,0),0) AS WAIST,FORMAT(IFNULL(HEIGHT,0),0) AS HEIGHT,DATE_FORMAT(VSTDATE,'%Y%m%d') AS DATE_SERV,C.SEQ_ID", " opdscreen B JOIN ovst_seq C ON(B.VN = C.VN) ", " WHERE C.SEQ_ID = '" & vSEQ_TB & "'")
                If dsMap.Tables(0).Rows.Count > 0 Then
                    vWeight = dsMap.Tables(0).Rows(0).Item("WEIGHT").ToString

                    vHight = dsMap.Tables(0).Rows(0).Item("HEIGHT").ToString

                    vWaist = dsMap.Tables(0).Rows(0).Item("WAIST").ToString
                    Lc_BusinessEntity.Updatem_table("m_service", "WEIGHT = '" & vWeight & "',HEIGHT = '" & vHight & "',WAIST_CM = '" & vWaist & "'", " SEQ = '" & vSEQ_TB & "'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Rebuilds at_chiefcomp as a list of chief-complaint texts, one row per distinct non-empty
    ''' value in m_service.
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        Dim dsTBMed As DataSet
        Cursor.Current = Cursors.WaitCursor
        Lc_BusinessEntity.Turncate_table("at_chiefcomp")

        ' Grouping is on the raw text but the output is trimmed. Two values that differ only by
        ' surrounding spaces each produce a row, and those rows can be identical after trimming.
        dsTBMed = Lc_Business.SELECT_TABLE("IFNULL(TRIM(CHIEFCOMP),'') AS CHIEFCOMP", "m_service", " WHERE IFNULL(CHIEFCOMP,'') <> '' GROUP BY CHIEFCOMP  ")
        If dsTBMed.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsTBMed.Tables(0).Rows.Count - 1
                Dim vCHIEFCOMP As String = ""
                Dim vCHIEFCOMP_old As String = ""
                If dsTBMed.Tables(0).Rows(i).Item("CHIEFCOMP") <> "" Then
                    vCHIEFCOMP = dsTBMed.Tables(0).Rows(i).Item("CHIEFCOMP").ToString
                End If
                Lc_BusinessEntity.Insertm_table("at_chiefcomp (DATA_TEXT)", "'" & MySqlHelper.EscapeString(vCHIEFCOMP) & "'")
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Rebuilds n_506 from local OPD diagnoses whose codes are active in l_surveillance. It then
    ''' numbers the rows within each year: E0 is the running number across the year, and E1 is the
    ''' running number within each diagnosis code.
    ''' </summary>
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        Dim ds506 As DataSet
        Dim ds526Y As DataSet
        Dim ds526D As DataSet
        Dim vSEQ, v506Year, vDiag506 As String
        Dim v506Count As String = ""
        Dim v526year As String = ""
        Cursor.Current = Cursors.WaitCursor
        ' The table is emptied before copying, so the numbering below always starts from a fresh
        ' set of rows.
        Lc_BusinessEntity.Turncate_table("n_506")
        Try
            ' C_YEAR is the first four characters of DATE_SERV. Rows are inserted in date and then
            ' SEQ order.
            ds506 = Lc_Business.SELECT_TABLE("SEQ,SUBSTR(DATE_SERV,1,4) AS C_YEAR,DIAGCODE", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) ", " WHERE B.STATUS = '1' AND A.STATUS_AF = '1' ORDER BY DATE_SERV,SEQ")
            If ds506.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds506.Tables(0).Rows.Count - 1
                    vSEQ = ds506.Tables(0).Rows(i).Item("SEQ")
                    v506Year = ds506.Tables(0).Rows(i).Item("C_YEAR")
                    vDiag506 = ds506.Tables(0).Rows(i).Item("DIAGCODE")
                    ' A failed insert shows an "E003" message and the loop moves to the next
                    ' diagnosis. A failure in the query itself is caught by the outer handler as
                    ' "E002".
                    Try
                        Lc_BusinessEntity.Insertm_table("n_506(SEQ,C_YEAR,DIAGCODE)", "'" & vSEQ & "','" & v506Year & "','" & vDiag506 & "'")
                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try
        Dim I_ROWID As Integer = 0
        Dim v506_ROWID As Object
        Dim I_Diag As Integer = 0
        Dim vDiag_ROWID As Object
        Dim vDiag As Object
        ds526Y = Lc_Business.SELECT_TABLE("C_YEAR", "n_506", " GROUP BY C_YEAR ORDER BY C_YEAR ")
        If ds526Y.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds526Y.Tables(0).Rows.Count - 1
                v526year = ds526Y.Tables(0).Rows(i).Item("C_YEAR")
                ' Rows of one year are numbered 1..n in ROWID order. For example, year rows with
                ' ROWID 10 (A), 11 (B) and 12 (A) get E0 = 1, 2 and 3.
                ds506 = Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & v526year & "' ORDER BY ROWID ")
                If ds506.Tables(0).Rows.Count > 0 Then
                    For j = 0 To ds506.Tables(0).Rows.Count - 1
                        I_ROWID = j + 1
                        v506_ROWID = ds506.Tables(0).Rows(j).Item("ROWID")
                        Lc_BusinessEntity.Updatem_table("n_506", " E0 = '" & I_ROWID & "'", " ROWID = '" & v506_ROWID & "'")
                    Next
                End If

                ds526D = Lc_Business.SELECT_TABLE("C_YEAR,DIAGCODE", "n_506", " WHERE C_YEAR = '" & v526year & "' GROUP BY DIAGCODE ORDER BY ROWID ")
                If ds526D.Tables(0).Rows.Count > 0 Then
                    For a = 0 To ds526D.Tables(0).Rows.Count - 1
                        vDiag = ds526D.Tables(0).Rows(a).Item("DIAGCODE")

                        ' Within the same year, each diagnosis code gets its own count in ROWID
                        ' order. In the example above, A's rows get E1 = 1 and 2, and B's row gets
                        ' E1 = 1.
                        ds506 = Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & v526year & "'" & " AND DIAGCODE = '" & vDiag & "'" & " ORDER BY ROWID ")
                        If ds506.Tables(0).Rows.Count > 0 Then
                            For j = 0 To ds506.Tables(0).Rows.Count - 1
                                I_Diag = j + 1
                                vDiag_ROWID = ds506.Tables(0).Rows(j).Item("ROWID")
                                Lc_BusinessEntity.Updatem_table("n_506", " E1 = '" & I_Diag & "'", " ROWID = '" & vDiag_ROWID & "'")
                            Next
                        End If
                    Next
                End If
            Next
        End If


        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the lab follow-up mapping form modally, so this form waits until it is closed.
    ''' </summary>
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        Dim frm As New frmLABFU_MAP
        frm.ShowDialog()
    End Sub
End Class
