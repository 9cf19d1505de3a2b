' Copies drug, dose and outpatient procedure data read through ClsBusiness2 into tables written
' through ClsBusinessEntity, and stamps each written row with vUSERID. PROCEDURE_OPD drives the
' import. It reads the newest D_UPDATE of rows it wrote earlier (FILE_ID '0') to choose between a
' full load by visit date and an incremental load by visit number. On a full load it first
' rebuilds d_drug_dose through DRUUG_PREPARE2. For each visit it runs a query assembled from
' fragments stored in l_script_43_p1, then inserts or replaces m_procedure_opd rows while updating
' the count label and progress bar. DRUUG_PREPARE_hosxp fills and annotates l_drugprice, and
' DRUUG_PREPARE_hospxp2 adds usage-based dose descriptions to d_drug_dose without duplicates.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in two passes. The first adds a price row for each drug code that has no row yet. The
    ''' second writes indication and warning text onto the price rows from the second source.
    ''' </summary>
    Private Sub DRUUG_PREPARE_hosxp()

        Cursor.Current = Cursors.WaitCursor

        Dim DT_DRUGITEMS As DataSet
        ' Only codes missing from l_drugprice are returned, so running this again adds only new
        ' drugs. GROUP BY DIDSTD yields one row per code even if m_drug_opd holds several. Null
        ' price and cost come back as 0.00.
        DT_DRUGITEMS = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", _
                                                            "m_drug_opd", _
                                                            " WHERE IFNULL(DIDSTD,'') <> '' AND DIDSTD NOT IN(SELECT DIDSTD FROM l_drugprice)  GROUP BY DIDSTD ")
        If DT_DRUGITEMS.Tables(0).Rows.Count > 0 Then
            ' Subtracts 543 from the first four characters, which are read as a number, and
            ' appends the next ten characters. If MySQL_Sysdate reads as 25670315102030, the stamp
            ' is 20240315102030. The value must be at least 14 characters long or Substring
            ' throws.
            Dim DateServ As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            Dim DID As String
            Dim DNAME As String
            Dim UNIT As String
            Dim UNIT_PACKING As String
            Dim DRUGPRICE As String
            Dim DRUGCOST As String

            For i = 0 To DT_DRUGITEMS.Tables(0).Rows.Count - 1
                DID = DT_DRUGITEMS.Tables(0).Rows(i)("DIDSTD")
                ' Apostrophes in the text fields are turned into spaces before they are placed
                ' inside the quoted insert values.
                DNAME = DT_DRUGITEMS.Tables(0).Rows(i)("DNAME").ToString.Replace("'", " ")
                UNIT = DT_DRUGITEMS.Tables(0).Rows(i)("UNIT").ToString.Replace("'", " ")
                UNIT_PACKING = DT_DRUGITEMS.Tables(0).Rows(i)("UNIT_PACKING").ToString.Replace("'", " ")
                DRUGPRICE = DT_DRUGITEMS.Tables(0).Rows(i)("DRUGPRICE")
                DRUGCOST = DT_DRUGITEMS.Tables(0).Rows(i)("DRUGCOST")


                ' Each new price row gets CHARGEITEM '04', CHARGELIST '000000', zero AMOUNT and
                ' AMOUNT_DEFAULT, and STATUS '1'. The price and cost are stored as read.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", "'04','000000','" & SqlValue(DID) & "', '" & SqlValue(DNAME) & "','" & SqlValue(UNIT) & "', '" & SqlValue(UNIT_PACKING) & "','" & SqlValue(DRUGPRICE) & "','" & SqlValue(DRUGCOST) & "','0','0','" & vUSERID & "','" & DateServ & "','1'")

            Next
        End If

        Dim DT_DRUSITEMS As DataSet
        ' The LEFT JOIN keeps drugs that have no hint row. IFNULL turns a missing therapeutic or
        ' hint text into an empty string, so the comparisons below never see DBNull.
        DT_DRUSITEMS = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DID,IFNULL(THERAPEUTIC,'') AS DRUGPROPERTIES,IFNULL(HINTTEXT,'') AS DRUGCAUTION", _
                                                            "drugitems A LEFT JOIN drughint B ON(A.HINTCODE = B.HC)", _
                                                            " WHERE IFNULL(DID,'') <> '' ")
        If DT_DRUSITEMS.Tables(0).Rows.Count > 0 Then
            Dim DRUGPRICE As String
            Dim DRUGCOST As String

            For i = 0 To DT_DRUSITEMS.Tables(0).Rows.Count - 1
                ' Despite their names, these two variables carry the therapeutic text and the hint
                ' text. They are reset on every row so an empty value clears INDICATION or WARNING
                ' instead of keeping the previous drug's text.
                DRUGPRICE = "" : DRUGCOST = ""
                If DT_DRUSITEMS.Tables(0).Rows(i)("DRUGPROPERTIES") <> "" Then DRUGPRICE = DT_DRUSITEMS.Tables(0).Rows(i)("DRUGPROPERTIES").ToString
                If DT_DRUSITEMS.Tables(0).Rows(i)("DRUGCAUTION") <> "" Then DRUGCOST = DT_DRUSITEMS.Tables(0).Rows(i)("DRUGCAUTION").ToString
                Dim tmp = DT_DRUSITEMS.Tables(0).Rows(i)("DID")
                Dim DateServ As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' Matches on DIDSTD only. A DID with no price row updates nothing, so only drugs
                ' already added by the first pass, or earlier runs, receive text.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "INDICATION = '" & SqlValue(DRUGPRICE) & "',WARNING = '" & SqlValue(DRUGCOST) & "',D_UPDATE = '" & DateServ & "',USER_REC = '" & ModVariable.vUSERID & "'", _
                                                                  " DIDSTD = '" & SqlValue(tmp) & "'")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds d_drug_dose from scratch using the dose table of the second source, linked to drug
    ''' codes through CDRUG.DRUGCODEOLD.
    ''' </summary>
    Private Sub DRUUG_PREPARE2()
        ' The table is emptied before the source is queried. Any dose rows added earlier,
        ' including those from DRUUG_PREPARE_hospxp2, are lost on every call.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_dose")
        Dim dt As DataSet
        ' Rows without a DRUGCODE24 or a dose description are filtered out here, so the direct
        ' string assignments below never receive DBNull. Rows come out grouped by drug and then by
        ' DOSENO.
        dt = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("B.DRUGCODE24,A.DOSEDESCRIPTION,A.DOSENO,IFNULL(A.DOSEPREFIX,'') AS DOSEPREFIX", _
                                                        " SYSDRUGDOSE A JOIN CDRUG B ON(A.DRUGCODE = B.DRUGCODEOLD) ", _
                                                        " WHERE IFNULL(B.DRUGCODE24,'') <> '' AND IFNULL(A.DOSEDESCRIPTION,'') <> '' ORDER BY B.DRUGCODE24,A.DOSENO ")
        If dt.Tables(0).Rows.Count > 0 Then
            Dim DOSEDESCRIPTION As String
            Dim DID As String
            Dim DOSEPREFIX As String
            Dim DateUpdate As String

            For i = 0 To dt.Tables(0).Rows.Count - 1
                DID = dt.Tables(0).Rows(i)("DRUGCODE24")
                DOSEDESCRIPTION = dt.Tables(0).Rows(i)("DOSEDESCRIPTION")
                DOSEPREFIX = dt.Tables(0).Rows(i)("DOSEPREFIX")
                DateUpdate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' There is no duplicate check here. Each source row becomes one dose row with
                ' STATUS_AF '1', because the table was just emptied.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,DOSE_PREFIX,USER_REC,D_UPDATE,STATUS_AF)", "'" & SqlValue(DID) & "','" & SqlValue(DOSEDESCRIPTION) & "','" & SqlValue(DOSEPREFIX) & "','" & ModVariable.vUSERID & "','" & DateUpdate & "','1'")


            Next
        End If
    End Sub


    ''' <summary>
    ''' Adds dose descriptions built from the usage text of items actually dispensed (opitemrece). A
    ''' row is added only when that drug does not already have the same description.
    ''' </summary>
    Private Sub DRUUG_PREPARE_hospxp2()

        Cursor.Current = Cursors.WaitCursor


        Dim DRUGPRE As DataSet

        ' NAME1 is cut to 250 characters. Tabs, dashes, newlines, carriage returns, spaces and
        ' slashes are stripped from it, and one Thai word is replaced by another. The result is
        ' then joined to trimmed NAME2 and NAME3 with single spaces. The WHERE clause drops rows
        ' where any of the three names is NULL, because CONCAT then yields NULL. GROUP BY gives
        ' one row per drug and usage code.
        DRUGPRE = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DID,CONCAT(REPLACE(IFNULL((Replace(Replace(Replace(Replace(Replace(Replace(substr(TRIM(NAME1),1,250),'\t',''),'-',''),'\n',''),'\r',''),' ',''),'/','')),''),'รับประทาน','กิน'),' ',TRIM(NAME2),' ',TRIM(NAME3)) AS DOSEDESCRIPTION,A.DRUGUSAGE", _
                                 " opitemrece A JOIN drugusage B ON(A.DRUGUSAGE = B.DRUGUSAGE) JOIN drugitems C ON(A.ICODE = C.ICODE)  ", _
                                " WHERE IFNULL(DID,'') <> '' AND IFNULL(CONCAT(NAME1,' ',NAME2,' ',NAME3),'') <> ''  GROUP BY DID,A.DRUGUSAGE ORDER BY DID  ")
        If DRUGPRE.Tables(0).Rows.Count > 0 Then
            Dim DOSEDESCRIPTION As String
            Dim DID As String
            Dim DRUGUSAGE As String
            Dim DateUpdate As String
            Dim DT_DRUGI As DataSet

            For i = 0 To DRUGPRE.Tables(0).Rows.Count - 1
                ' An exception on any row, such as a failed lookup or insert, is swallowed. That
                ' row is skipped and the loop goes on.
                Try
                    DID = DRUGPRE.Tables(0).Rows(i)("DID")
                    DOSEDESCRIPTION = DRUGPRE.Tables(0).Rows(i)("DOSEDESCRIPTION")
                    DRUGUSAGE = DRUGPRE.Tables(0).Rows(i)("DRUGUSAGE")
                    DateUpdate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    ' Two usage codes of one drug can produce the same description. This lookup
                    ' also sees rows inserted earlier in this loop, so the second one is not added
                    ' again.
                    DT_DRUGI = ClsBusiness.Lc_Business.SELECT_TABLE("*", "d_drug_dose", " WHERE DRUG_ID = '" & SqlValue(DID) & "' AND DRUG_DOSE = '" & SqlValue(DOSEDESCRIPTION) & "' ")
                    If DT_DRUGI.Tables(0).Rows.Count = 0 Then
                        ' The source usage code is kept in OLD_CODE, and DOSE_PREFIX is left
                        ' empty.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,USER_REC,D_UPDATE,STATUS_AF,OLD_CODE,DOSE_PREFIX)", "'" & SqlValue(DID) & "','" & SqlValue(DOSEDESCRIPTION) & "','" & ModVariable.vUSERID & "','" & DateUpdate & "','1','" & SqlValue(DRUGUSAGE) & "',''")
                    End If
                Catch ex As Exception

                End Try

            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Imports outpatient procedure records into m_procedure_opd, one visit date or visit number at
    ''' a time, and then calls DRUUG_PREPARE.
    ''' </summary>
    Private Sub PROCEDURE_OPD()

        Cursor.Current = Cursors.WaitCursor

        Dim DT_visit As DataSet
        Dim Total_Patient As Integer = 0
        Dim LastUpdate As String = ""
        Dim CurentUpdate As String = tmpUpdateTime
        ' Only rows written by this routine carry FILE_ID '0' (see the inserts below), so the
        ' newest of them marks where the last import reached.
        Dim dtUpdate As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", _
                                                                       " m_procedure_opd ", _
                                                                       " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If dtUpdate.Tables(0).Rows.Count > 0 Then
            ' Keeps only the date part and rewinds to midnight. For example, 20240315143000
            ' becomes 20240315000000, so the whole day of the last import is scanned again. The
            ' existing-row check below stops records that have not changed from being inserted a
            ' second time.
            LastUpdate = dtUpdate.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            LastUpdate = "00000000000000"
        End If
        DT_visit = New DataSet

        ' All zeros means nothing has been imported yet. The dose table is rebuilt and every
        ' distinct visit date is fetched.
        If LastUpdate = "00000000000000" Then
            Call DRUUG_PREPARE2()

            ' Blank or zero visit dates become an empty string, which sorts before '2000' and is
            ' excluded. Dates after today are excluded too. The date is returned as yyyy-mm-dd
            ' under the name DATE_SERV.
            DT_visit = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT  DATE_FORMAT(visit.visitdate,'%Y-%m-%d') AS DATE_SERV FROM visit " & _
                                                                                         " WHERE IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= DATE_FORMAT(NOW(),'%Y%m%d') AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) >= '2000' " & _
                                                                                         " GROUP BY visit.visitdate ")
        Else
            ' Takes visits changed since LastUpdate, using visitdate when dateupdate is blank.
            ' Visits dated after tmpUpdateTime are left out. Here DATE_SERV holds the visit
            ' number, not a date.
            DT_visit = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT visit.visitno AS DATE_SERV FROM visit " & _
                                                                                         " WHERE IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) >= '" & LastUpdate & "' " & _
                                                                                         " AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= '" & CurentUpdate & "' ")
        End If

        If DT_visit.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0

            Dim DT_drud As DataSet
            Dim PID As String
            Dim SEQ As String
            Dim CLINIC As String
            Dim PROCEDCODE As String
            Dim D_UPDATE As Object

            Dim DT_CHK As DataSet
            Dim strCHK As String

            Dim Sql1 As String
            Dim Sql2 As String
            Dim Sql3 As String
            Dim Sql4 As String
            Dim Sql5 As String
            Dim dtL As DataSet

            For i = 0 To DT_visit.Tables(0).Rows.Count - 1
                strCHK = DT_visit.Tables(0).Rows(i)("DATE_SERV")

                ' Turns the value read above into a filter that matches the mode chosen earlier:
                ' by visit date on a full load, by visit number otherwise.
                If LastUpdate = "00000000000000" Then
                    strCHK = " visit.visitdate = '" & SqlValue(strCHK) & "'"
                Else
                    strCHK = " visit.visitno = '" & SqlValue(strCHK) & "'"
                End If


                Sql1 = ""
                Sql2 = ""
                Sql3 = ""
                Sql4 = ""
                Sql5 = ""
                ' The stored script supplies the select list (SQL1), the FROM clause (SQl2), a
                ' base condition (SQl3) and a trailing clause such as GROUP BY (SQl4). It is
                ' re-read for every visit.
                dtL = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", _
                                                                                                 " l_script_43_p1 ", _
                                                                                                 " WHERE FILENAME = 'PROCEDURE_OPD' ")
                If dtL.Tables(0).Rows.Count > 0 Then

                    Sql1 = dtL.Tables(0).Rows(0)("SQL1")
                    Sql2 = dtL.Tables(0).Rows(0)("SQl2")
                    Sql3 = dtL.Tables(0).Rows(0)("SQl3")
                    Sql4 = dtL.Tables(0).Rows(0)("SQl4")
                    Sql5 = dtL.Tables(0).Rows(0)("D_UPDATE")

                End If

                DT_drud = New DataSet

                ' The script's result must expose the columns PID, SEQ, CLINIC, PROCEDCODE,
                ' D_UPDATE, DATE_SERV, SERVICEPRICE, COST and PROVIDER, because each is read by
                ' name below.
                DT_drud = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & Sql1 & " FROM " & Sql2 & " WHERE " & Sql3 & " AND " & strCHK & " " & Sql4 & "  ")
                If DT_drud.Tables(0).Rows.Count > 0 Then
                    For j = 0 To DT_drud.Tables(0).Rows.Count - 1
                        PID = ""
                        ' A null in any of the four key columns becomes an empty string, so the
                        ' lookup and delete below still get a quoted value.
                        If Not IsDBNull(DT_drud.Tables(0).Rows(j)("PID")) Then
                            PID = DT_drud.Tables(0).Rows(j)("PID")
                        End If

                        SEQ = ""
                        If Not IsDBNull(DT_drud.Tables(0).Rows(j)("SEQ")) Then
                            SEQ = DT_drud.Tables(0).Rows(j)("SEQ")
                        End If

                        CLINIC = ""
                        If Not IsDBNull(DT_drud.Tables(0).Rows(j)("CLINIC")) Then
                            CLINIC = DT_drud.Tables(0).Rows(j)("CLINIC")
                        End If

                        PROCEDCODE = ""
                        If Not IsDBNull(DT_drud.Tables(0).Rows(j)("PROCEDCODE")) Then
                            PROCEDCODE = DT_drud.Tables(0).Rows(j)("PROCEDCODE")
                        End If


                        D_UPDATE = DT_drud.Tables(0).Rows(j)("D_UPDATE")

                        ' PID, SEQ, CLINIC and PROCEDCODE together identify a procedure record
                        ' when checking whether it was imported before.
                        DT_CHK = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", _
                                                          " m_procedure_opd ", _
                                                          " WHERE PID = '" & SqlValue(PID) & "' AND SEQ  = '" & SqlValue(SEQ) & "' AND CLINIC  = '" & SqlValue(CLINIC) & "' AND PROCEDCODE  = '" & SqlValue(PROCEDCODE) & "' ")


                        If DT_CHK.Tables(0).Rows.Count > 0 Then

                            ' Only a stored row older than the source row is replaced. When the
                            ' stored D_UPDATE is equal or newer, nothing is written for this
                            ' record.
                            If DT_CHK.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                                Dim dtL2 As DataSet
                                dtL2 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                                                " l_icd9 ", _
                                                                                " WHERE CODE = '" & SqlValue(PROCEDCODE) & "' AND DENTAL = 'Y' ")

                                ' For codes marked DENTAL = 'Y' in l_icd9, the old row is not
                                ' deleted. The newer row is added beside it instead of replacing
                                ' it.
                                If dtL2.Tables(0).Rows.Count = 0 Then
                                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_opd ", " WHERE PID = '" & SqlValue(PID) & "' AND SEQ  = '" & SqlValue(SEQ) & "' AND CLINIC  = '" & SqlValue(CLINIC) & "' AND PROCEDCODE  = '" & SqlValue(PROCEDCODE) & "' ")
                                End If


                                ' PAYPRICE and CHARGEITEM are written empty, and COST is inserted
                                ' unquoted. STATUS_AF '2' and FILE_ID '0' mark the row as coming
                                ' from this import, and that FILE_ID is what the next run reads to
                                ' find LastUpdate.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                 "'" & vHcode & "','" & SqlValue(DT_drud.Tables(0).Rows(j)("PID")) & "'," & _
                                                                                       "'" & SqlValue(SEQ) & "'," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("DATE_SERV")) & "'," & _
                                                                                       "'" & SqlValue(CLINIC) & "'," & _
                                                                                       "'" & SqlValue(PROCEDCODE) & "'," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("SERVICEPRICE")) & "'," & _
                                                                                       "''," & "" & DT_drud.Tables(0).Rows(j)("COST") & "," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("PROVIDER")) & "'," & _
                                                                                       "''," & _
                                                                                        "'" & SqlValue(DT_drud.Tables(0).Rows(j)("D_UPDATE")) & "'," & _
                                                                                        "'" & vUSERID & "'," & _
                                                                                        "'2'," & _
                                                                                        "'0'" & "")
                            End If
                        Else
                            ' A record seen for the first time is inserted with the same values as
                            ' a replacement.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                 "'" & vHcode & "','" & SqlValue(DT_drud.Tables(0).Rows(j)("PID")) & "'," & _
                                                                                       "'" & SqlValue(SEQ) & "'," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("DATE_SERV")) & "'," & _
                                                                                       "'" & SqlValue(CLINIC) & "'," & _
                                                                                       "'" & SqlValue(PROCEDCODE) & "'," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("SERVICEPRICE")) & "'," & _
                                                                                       "''," & "" & DT_drud.Tables(0).Rows(j)("COST") & "," & _
                                                                                       "'" & SqlValue(DT_drud.Tables(0).Rows(j)("PROVIDER")) & "'," & _
                                                                                       "''," & _
                                                                                        "'" & SqlValue(DT_drud.Tables(0).Rows(j)("D_UPDATE")) & "'," & _
                                                                                        "'" & vUSERID & "'," & _
                                                                                        "'2'," & _
                                                                                        "'0'" & "")
                        End If
                        ' Counts every source row handled, including those skipped because the
                        ' stored copy was not older.
                        Total_Patient = Total_Patient + 1
                        Label8.Text = "นำเข้าได้ " & Total_Patient & " รายการ"
                        Label8.Refresh()


                    Next
                End If
                ' Percentage of visits done. For example, after 1 of 3 visits, 100/3 gives 33.33,
                ' which becomes 33 when stored in the Integer Value. The last visit always gives
                ' 100.
                ProgressBar1.Value = ((i + 1) * 100) / DT_visit.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next

        End If

        ' Runs after the import whether or not any visits were found.
        Call DRUUG_PREPARE()

        Cursor.Current = Cursors.Default
    End Sub

End Class
