' Runs one-off data import and repair jobs, one per button, which copy or correct records between
' a second database and the main m_ tables. The second database is reached through ClsDataAccess2
' and ClsBusiness2, and the main tables through ClsBusiness and ClsBusinessEntity. Each handler
' reads a DataSet and loops over its rows. It writes one SQL statement per row, built from string
' fragments, with row values passed through EscapeSqlValue and the shared vHcode and vUSERID
' inserted as given. Order matters in two jobs: the village import stages all rows in TMP_VILLAGE
' before it replaces m_village, and the surveillance job fills n_506 completely before numbering
' it.
Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds m_village from the second database's VILLAGE table. Each source row is normalised
    ''' into strings, inserted into TMP_VILLAGE, and then swapped into m_village as one batch.
    ''' </summary>
    Private Sub cmdVILLAGE_J_Click(sender As Object, e As EventArgs) Handles cmdVILLAGE_J.Click
        Dim objDs, objDs2 As DataSet
        Dim strLatitude_village, strLongitude_village As String
        Dim strNTRADITIONAL, strNMONK, strNRELIGIONLEADER, strNBROADCAST, strNRADIO, strNPCHC, strWasteWater, strGarbage As String
        Dim strNSHOP, strNFOODSHOP, strNSTALL, strNRAINTANK, strOutdate, strNUMSTATELESS As String
        Dim strD_UPDATE, StrNUMACTUALLY, strTDATE, strVID As String

        ' A failed connection only shows the message; the method still goes on to run the query.
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The IFNULL defaults mean each column read below is never DBNull. Dates come back as
        ' compact digit strings, and rows with VILLNO = 0 are excluded.
        objDs = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("VILLCODE AS VID,IFNULL(LATITUDE,'') AS LATITUDE,IFNULL(LONGITUDE,'') AS LONGITUDE," _
                                                          & "IFNULL(NTRADITIONAL,0) AS NTRADITIONAL,IFNULL(NMONK,0) AS NMONK,IFNULL(NRELIGIONLEADER,0) AS NRELIGIONLEADER," _
                                                          & "IFNULL(NBROADCAST,0) AS NBROADCAST,IFNULL(NRADIO,0) AS NRADIO,IFNULL(NPCHC,0) AS NPCHC," _
                                                          & "IFNULL(NSHOP,0) AS NSHOP,IFNULL(NFOODSHOP,0) AS NFOODSHOP,IFNULL(NSTALL,0) AS NSTALL," _
                                                          & "IFNULL(NRAINTANK,0) AS NRAINTANK,IFNULL(WASTEWATER,'') AS WASTEWATER,IFNULL(GARBAGE,'') AS GARBAGE," _
                                                          & "IFNULL(DATE_FORMAT(OUTDATE,'%Y%m%d'),'') AS OUTDATE,IFNULL(NUMACTUALLY,0) AS NUMACTUALLY," _
                                                          & "IFNULL(NUMSTATELESS,0) AS NUMSTATELESS," _
                                                          & "IFNULL(DATE_FORMAT(DATEUPDATE,'%Y%m%d%H%i%s'),'') AS D_UPDATE", "VILLAGE", " WHERE VILLNO <> 0 ")

        If objDs.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs.Tables(0).Rows.Count - 1
                strVID = objDs.Tables(0).Rows(i).Item("VID")
                strLatitude_village = ""
                strLongitude_village = ""
                ' A coordinate is kept only if CDbl can parse it. For example, "13.7563" becomes
                ' "013.756300" and "-5.5" becomes "-005.500000". Unparseable text is swallowed by
                ' the empty Catch and leaves the field "".
                If objDs.Tables(0).Rows(i).Item("LATITUDE").ToString <> "" Then
                    Try
                        strLatitude_village = CDbl(objDs.Tables(0).Rows(i).Item("LATITUDE")).ToString("000.000000")
                    Catch ex As Exception

                    End Try
                End If
                If objDs.Tables(0).Rows(i).Item("LONGITUDE").ToString <> "" Then
                    Try
                        strLongitude_village = CDbl(objDs.Tables(0).Rows(i).Item("LONGITUDE")).ToString("000.000000")
                    Catch ex As Exception

                    End Try
                End If
                strNTRADITIONAL = objDs.Tables(0).Rows(i).Item("NTRADITIONAL").ToString
                strNMONK = objDs.Tables(0).Rows(i).Item("NMONK").ToString
                strNRELIGIONLEADER = objDs.Tables(0).Rows(i).Item("NRELIGIONLEADER").ToString
                strNBROADCAST = objDs.Tables(0).Rows(i).Item("NBROADCAST").ToString
                strNRADIO = objDs.Tables(0).Rows(i).Item("NRADIO").ToString
                strNPCHC = objDs.Tables(0).Rows(i).Item("NPCHC").ToString
                strWasteWater = objDs.Tables(0).Rows(i).Item("WASTEWATER").ToString
                strGarbage = objDs.Tables(0).Rows(i).Item("GARBAGE").ToString
                strNSHOP = objDs.Tables(0).Rows(i).Item("NSHOP").ToString
                strNFOODSHOP = objDs.Tables(0).Rows(i).Item("NFOODSHOP").ToString
                strNSTALL = objDs.Tables(0).Rows(i).Item("NSTALL").ToString
                strNRAINTANK = objDs.Tables(0).Rows(i).Item("NRAINTANK").ToString
                strOutdate = ""
                ' DATE_FORMAT with '%Y%m%d' yields 8 characters for a real date. The IFNULL
                ' default "" fails this test, so OUTDATE stays empty.
                If objDs.Tables(0).Rows(i).Item("OUTDATE").ToString.Length = 8 Then
                    strOutdate = objDs.Tables(0).Rows(i).Item("OUTDATE").ToString
                Else
                    strOutdate = ""
                End If
                StrNUMACTUALLY = objDs.Tables(0).Rows(i).Item("NUMACTUALLY").ToString
                strNUMSTATELESS = objDs.Tables(0).Rows(i).Item("NUMSTATELESS").ToString
                strD_UPDATE = objDs.Tables(0).Rows(i).Item("D_UPDATE").ToString
                strTDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' ROWID is always sent as '0' and STATUS_AF as '2'. HOSPCODE and USER_REC come
                ' from the shared vHcode and vUSERID.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("TMP_VILLAGE (ROWID,HOSPCODE,VID,LATITUDE,LONGITUDE,NTRADITIONAL,NMONK,NRELIGIONLEADER," _
                                                                 & "NBROADCAST,NRADIO,NPCHC,WASTEWATER,GARBAGE,NSHOP,NFOODSHOP,NSTALL,NRAINTANK," _
                                                                 & "OUTDATE,NUMACTUALLY,NUMSTATELESS,D_UPDATE,USER_REC,STATUS_AF)",
                                                                 "'0','" & vHcode & "','" & EscapeSqlValue(strVID) & "','" & EscapeSqlValue(strLatitude_village) & "','" & EscapeSqlValue(strLongitude_village) & "','" & EscapeSqlValue(strNTRADITIONAL) & "','" & EscapeSqlValue(strNMONK) & "','" & EscapeSqlValue(strNRELIGIONLEADER) & "','" & EscapeSqlValue(strNBROADCAST) & "','" & EscapeSqlValue(strNRADIO) _
                                                                 & "','" & EscapeSqlValue(strNPCHC) & "','" & EscapeSqlValue(strWasteWater) & "','" & EscapeSqlValue(strGarbage) & "','" & EscapeSqlValue(strNSHOP) & "','" & EscapeSqlValue(strNFOODSHOP) & "','" & EscapeSqlValue(strNSTALL) & "','" & EscapeSqlValue(strNRAINTANK) _
                                                                 & "','" & EscapeSqlValue(strOutdate) & "','" & EscapeSqlValue(StrNUMACTUALLY) & "','" & EscapeSqlValue(strNUMSTATELESS) & "','" & EscapeSqlValue(strD_UPDATE) & "','" & vUSERID & "','2'")
            Next
            ' The order matters: m_village is emptied, refilled from TMP_VILLAGE, and the staging
            ' table is then emptied for the next run. All of this runs only when the source
            ' returned rows, so an empty source leaves m_village untouched.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_village")
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_village", "TMP_VILLAGE", "")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_VILLAGE")
            Cursor.Current = Cursors.Default
            MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว ควรตรวจสอบข้อมูลแฟ้ม VILLAGE อีกครั้ง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Rewrites m_home.HEADID and VHVID from one identifier form to m_person.PID. For each stored
    ''' value, its ModEnCrypt.Encode result is matched against m_person.CID. Afterwards, the persons
    ''' named as HEADID of a home get FSTATUS '1' where it was '2'.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim objDs As DataSet
        Dim objDs2, objDs3 As DataSet
        Dim mCID, mCID2, mPID, mPID2 As String

        Cursor.Current = Cursors.WaitCursor
        objDs = ClsBusiness.Lc_Business.SELECT_TABLE("HEADID", "m_home", " WHERE IFNULL(HEADID,'') <> ''  ")
        If objDs.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs.Tables(0).Rows.Count - 1
                mCID = ModEnCrypt.Encode(objDs.Tables(0).Rows(i).Item("HEADID")) 'Pid
                mPID = objDs.Tables(0).Rows(i).Item("HEADID") 'Pid บ้าน
                ' Only the first matching person's PID is used. The update replaces every m_home
                ' row holding the old value at once, so repeated HEADIDs are covered by their
                ' first pass.
                objDs2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_person", " WHERE CID = '" & EscapeSqlValue(mCID) & "'")
                If objDs2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "HEADID = '" & EscapeSqlValue(objDs2.Tables(0).Rows(0).Item("PID")) & "'", " HEADID = '" & EscapeSqlValue(mPID) & "'")
                End If
            Next
        End If
        ' This runs after the conversion loop. HEADIDs that were not converted, or that point to
        ' persons other than TYPEAREA '1' with DISCHARGE '9', are blanked. Running it before the
        ' loop would blank values that could still be converted. VHVID gets no such clearing.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "HEADID = ''", " HEADID NOT IN(SELECT PID FROM m_person WHERE TYPEAREA = '1' AND DISCHARGE = '9') ")
        '------------------------------------------VHVID
        objDs = ClsBusiness.Lc_Business.SELECT_TABLE("VHVID", "m_home", " WHERE IFNULL(VHVID,'') <> ''  ")
        If objDs.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs.Tables(0).Rows.Count - 1
                mCID2 = ModEnCrypt.Encode(objDs.Tables(0).Rows(i).Item("VHVID")) 'Pid
                mPID2 = objDs.Tables(0).Rows(i).Item("VHVID") 'Pid บ้าน
                objDs3 = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_person", " WHERE CID = '" & EscapeSqlValue(mCID2) & "'")
                If objDs3.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "VHVID = '" & EscapeSqlValue(objDs3.Tables(0).Rows(0).Item("PID")) & "'", " VHVID = '" & EscapeSqlValue(mPID2) & "'")
                End If
            Next
        End If
        'หัวหน้าครอบครัว
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_home B ON(A.PID = B.HEADID)", "FSTATUS = '1'", " FSTATUS = '2'")
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Patches m_appointment rows by a marker inside CODE_ID. The LIKE patterns with % on both
    ''' sides match the marker anywhere in the string.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor
        ' Here CLINIC is copied from the diagnosis row sharing the same SEQ, and STATUS_AF is set
        ' to '2'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment A JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ)",
                                                          "A.CLINIC = B.CLINIC,A.STATUS_AF = '2' ",
                                                          " A.CODE_ID LIKE '%AP92078%'")
        ' Here APDIAG is taken from l_aptype_icd through APTYPE, and STATUS_AF is set to '2'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment A JOIN l_aptype_icd B ON(A.APTYPE = B.APTYPE)",
                                                          "A.APDIAG = B.ICD,A.STATUS_AF = '2' ",
                                                          " A.CODE_ID LIKE '%AP92081%'")
        ' Here only STATUS_AF changes, to '8'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment",
                                                          "STATUS_AF = '8' ",
                                                          " CODE_ID LIKE '%AP99999%'")
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Copies each non-empty EDUCATE from the second database's PERSON table into
    ''' m_person.EDUCATION, matched by PID. A PID missing from m_person makes its update affect no
    ''' rows.
    ''' </summary>
    Private Sub cmdEducate_Click(sender As Object, e As EventArgs) Handles cmdEducate.Click
        Dim objDs As DataSet
        Dim strEDUCATE, strPID As String
        Cursor.Current = Cursors.WaitCursor
        objDs = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("EDUCATE,PID", "PERSON", " WHERE IFNULL(EDUCATE,'') <> '' ")
        If objDs.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs.Tables(0).Rows.Count - 1
                strEDUCATE = objDs.Tables(0).Rows(i).Item("EDUCATE")
                strPID = objDs.Tables(0).Rows(i).Item("PID")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "EDUCATION = '" & EscapeSqlValue(strEDUCATE) & "' ", " PID = '" & EscapeSqlValue(strPID) & "'")
            Next
        End If
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds vaccinations recorded at other facilities to m_epi. It skips any person who already has
    ''' a row for that VACCINETYPE, whatever its date.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim objDs, objDs1, objDs2 As DataSet
        Dim i As Integer
        Dim mPID, mDATE_SERV, mVACCINETYPE, mVACCINEPLACE, CurYear As String

        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Only rows whose HOSSERVICE differs from vHcode and whose CDRUG entry has a FILES18EPI
        ' code are read. REPLACE swaps each '00000' substring in HOSSERVICE for '99999'. The
        ' D_UPDATE selected here is not read below.
        objDs1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("PID,DATE_FORMAT(DATEEPI,'%Y%m%d') AS DATE_SERV,FILES18EPI AS VACCINETYPE," _
                                                           & "REPLACE(HOSSERVICE,'00000','99999') AS VACCINEPLACE," _
                                                           & "IFNULL(DATE_FORMAT(DATEUPDATE,'%Y%m%d%H%m%s'),'') AS D_UPDATE",
                                                           " VISITEPI A JOIN CDRUG B ON(A.VACCINECODE = B.DRUGCODE) ",
                                                           " WHERE HOSSERVICE <> '" & vHcode & "' AND IFNULL(FILES18EPI,'') <> '' ")
        If objDs1.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs1.Tables(0).Rows.Count - 1
                mPID = objDs1.Tables(0).Rows(i).Item("PID")
                mDATE_SERV = objDs1.Tables(0).Rows(i).Item("DATE_SERV")
                mVACCINETYPE = objDs1.Tables(0).Rows(i).Item("VACCINETYPE")
                mVACCINEPLACE = objDs1.Tables(0).Rows(i).Item("VACCINEPLACE")
                ' The first four characters of MySQL_Sysdate have 543 subtracted, and the next ten
                ' are appended. For example, "25670115103000" gives 2567 - 543 = 2024 and then
                ' "20240115103000". The sysdate string needs at least 14 characters, or Substring
                ' throws.
                CurYear = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' The check runs against the table each time, so a second source row with the same
                ' PID and VACCINETYPE is skipped once the first has been inserted.
                objDs = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_epi", " WHERE PID = '" & EscapeSqlValue(mPID) & "' AND VACCINETYPE = '" & EscapeSqlValue(mVACCINETYPE) & "'")
                If objDs.Tables(0).Rows.Count = 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_epi (HOSPCODE,PID,DATE_SERV,VACCINETYPE,VACCINEPLACE,D_UPDATE,USER_REC,STATUS_AF)",
                                                                      "'" & vHcode & "','" & EscapeSqlValue(mPID) & "','" & EscapeSqlValue(mDATE_SERV) & "','" & EscapeSqlValue(mVACCINETYPE) & "','" & EscapeSqlValue(mVACCINEPLACE) & "','" & CurYear & "','" & vUSERID & "','2'")
                End If
            Next
            MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills empty DRUG_DOSE values in m_drug_opd, skipping STATUS_AF '8'. For each row it looks up
    ''' the matching VISITDRUG line in the second database, using SEQ as visitno and DIDSTD as
    ''' drugcode24. No message is shown at the end.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim objDs1, objDs As DataSet
        Dim mSEQ, mDIDSTD, mDrugDose As String

        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        objDs1 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,DIDSTD", "m_drug_opd", " WHERE IFNULL(DRUG_DOSE,'') = '' AND STATUS_AF <> '8' ")
        If objDs1.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs1.Tables(0).Rows.Count - 1
                mSEQ = objDs1.Tables(0).Rows(i).Item("SEQ")
                mDIDSTD = objDs1.Tables(0).Rows(i).Item("DIDSTD")
                objDs = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("B.drugcode24,A.visitno,A.dose",
                                                                   " VISITDRUG A JOIN CDRUG B ON(A.DRUGCODE = B.DRUGCODE) ",
                                                                   " WHERE IFNULL(B.drugcode24,'') <> '' AND IFNULL(dose,'') <> '' AND visitno = '" & EscapeSqlValue(mSEQ) & "' " _
                                                                   & "AND B.drugcode24 = '" & EscapeSqlValue(mDIDSTD) & "' ")

                If objDs.Tables(0).Rows.Count > 0 Then
                    ' When several VISITDRUG lines match, only the first row's code and dose go to
                    ' SELECT_NAME_DRUGDOSE_MAP. The update then fills every m_drug_opd row with
                    ' that SEQ and DIDSTD.
                    mDrugDose = ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE_MAP(objDs.Tables(0).Rows(0).Item("drugcode24"), objDs.Tables(0).Rows(0).Item("dose"))
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "DRUG_DOSE = '" & EscapeSqlValue(mDrugDose) & "' ", " SEQ = '" & EscapeSqlValue(mSEQ) & "' AND DIDSTD = '" & EscapeSqlValue(mDIDSTD) & "'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds n_506 from diagnoses whose code is active (STATUS '1') in l_surveillance. Each row
    ''' is then numbered twice: E0 counts rows within a year, and E1 counts rows within a year and
    ''' DIAGCODE.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim objDs, objDs1, objDs2 As DataSet


        Dim mSEQ As String = ""
        Dim mC_YEAR As String = ""
        Dim mC_MONTH As String = ""
        Dim mDIAGCODE As String = ""
        Dim mPID As String = ""

        Cursor.Current = Cursors.WaitCursor
        ' n_506 is emptied first, so each run renumbers from scratch.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_506")

        Try
            ' C_YEAR is the first four characters of DATE_SERV. Rows are inserted in DATE_SERV,
            ' SEQ order.
            objDs = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUBSTR(DATE_SERV,1,4) AS C_YEAR,DIAGCODE",
                                                         "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) ",
                                                         " WHERE B.STATUS = '1' AND A.STATUS_AF = '1' ORDER BY DATE_SERV,SEQ")
            If objDs.Tables(0).Rows.Count > 0 Then
                For i = 0 To objDs.Tables(0).Rows.Count - 1
                    mSEQ = objDs.Tables(0).Rows(i).Item("SEQ")
                    mC_YEAR = objDs.Tables(0).Rows(i).Item("C_YEAR")
                    mDIAGCODE = objDs.Tables(0).Rows(i).Item("DIAGCODE")
                    ' A failed insert shows E003 and the loop continues with the next row. A
                    ' failure outside the loop shows E002 and stops loading, but the numbering
                    ' below still runs on whatever was inserted.
                    Try
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_506(SEQ,C_YEAR,DIAGCODE)",
                                                                          "'" & EscapeSqlValue(mSEQ) & "','" & EscapeSqlValue(mC_YEAR) & "','" & EscapeSqlValue(mDIAGCODE) & "'")
                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try


        objDs1 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR", "n_506", " GROUP BY C_YEAR ORDER BY C_YEAR ")
        If objDs1.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDs1.Tables(0).Rows.Count - 1
                mC_YEAR = objDs1.Tables(0).Rows(i).Item("C_YEAR")
                ' E0 is a one-based running number over the year's rows in ROWID order, hence l +
                ' 1.
                objDs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & EscapeSqlValue(mC_YEAR) & "' ORDER BY ROWID ")
                If objDs.Tables(0).Rows.Count > 0 Then
                    For l = 0 To objDs.Tables(0).Rows.Count - 1
                        Dim mROWID As Object = objDs.Tables(0).Rows(l).Item("ROWID")
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E0 = '" & l + 1 & "'", " ROWID = '" & EscapeSqlValue(mROWID) & "'")
                    Next
                End If

                ' Grouping by DIAGCODE only serves to give each distinct code in the year once.
                objDs2 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR,DIAGCODE", "n_506", " WHERE C_YEAR = '" & EscapeSqlValue(mC_YEAR) & "' GROUP BY DIAGCODE ORDER BY ROWID ")
                If objDs2.Tables(0).Rows.Count > 0 Then
                    For j = 0 To objDs2.Tables(0).Rows.Count - 1
                        Dim mDIAGCODE2 As Object = objDs2.Tables(0).Rows(j).Item("DIAGCODE")
                        Dim objDs3 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID",
                                                                          "n_506", " WHERE C_YEAR = '" & EscapeSqlValue(mC_YEAR) & "' AND DIAGCODE = '" & EscapeSqlValue(mDIAGCODE2) & "' ORDER BY ROWID ")
                        If objDs3.Tables(0).Rows.Count > 0 Then
                            ' E1 restarts at 1 for each code. For example, ROWIDs 10 (A), 11 (B)
                            ' and 12 (A) in one year get E0 = 1, 2, 3 and E1 = 1, 1, 2.
                            For k = 0 To objDs3.Tables(0).Rows.Count - 1
                                Dim mROWID3 As Object = objDs3.Tables(0).Rows(k).Item("ROWID")
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E1 = '" & k + 1 & "'", " ROWID = '" & EscapeSqlValue(mROWID3) & "'")
                            Next
                        End If
                    Next
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Converts any value with Convert.ToString, so Nothing and DBNull become "". It then escapes
    ''' it with MySqlHelper.EscapeString for use inside the single-quoted literals the callers
    ''' build.
    ''' </summary>
    Private Shared Function EscapeSqlValue(value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
