' Imports OPD drug rows from a source database (read through ClsBusiness2) into the local
' m_drug_opd table, then extends the local l_drugprice list from what was imported. DRUG_OPD picks
' one of two source layouts by ModVariable.vImport43 and uses the newest D_UPDATE of rows it wrote
' earlier (FILE_ID '0') as a watermark. It then loops over source keys (visit dates, visit
' numbers, years or vn values), runs a stored SQL template for each key and inserts or replaces
' each returned row. DRUUG_PREPARE runs at the end in the vImport43 = "1" path, adding price-list
' entries for new drug codes and copying indication and warning text from CDRUG.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    'ยา OPD
    Private Sub DRUG_OPD()
        ' The wait cursor stays on through the whole import, including the follow-up price-list
        ' step called at the end.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim rs As DataSet
        Dim rs2 As DataSet
        Dim rs3 As DataSet
        Dim rsDrug As DataSet
        Dim dr As Integer = 0
        Dim tmpDupdate As String = ""

        Dim tmpCurrentDateTime As String
        Dim i As Integer
        Dim tmpVisitNo As String

        Dim k_TextScript1 As String
        Dim k_TextScript2 As String
        Dim k_TextCriteria1 As String
        Dim k_TextCriteria2 As String
        Dim k_DupDate As String

        Dim tmpDid As Object
        Dim tmpDname As String
        Dim tmpDidstd As String

        Dim tmpDoctor As Object
        Dim tmpDrugDose24 As String

        Dim tmpD_UPDATE_pk As String
        Dim rsp2 As DataSet
        Dim j As Integer

        tmpCurrentDateTime = tmpUpdateTime

        ' Only rows this import wrote carry FILE_ID '0' (see the inserts below), so this finds the
        ' newest of them as the incremental watermark.
        rs3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_drug_opd ", " WHERE IFNULL(FILE_ID,'') = '" & "0" & "' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If rs3.Tables(0).Rows.Count > 0 Then
            ' Keeps the yyyyMMdd part and zeroes the time, so the whole day of the last import is
            ' scanned again; re-imported rows are handled by the replace check below.
            tmpDupdate = rs3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' An all-zero watermark means nothing was imported yet and selects the full-import
            ' branches below.
            tmpDupdate = "00000000000000"
        End If

        rs = New DataSet

        If ModVariable.vImport43 = "1" Then
            If tmpDupdate = "00000000000000" Then

                Call DRUUG_PREPARE2()

                ' Full import, one key per distinct visit date. Empty or zero dates become '' and
                ' fail the >= '2000' text test, while any yyyyMMdd from year 2000 on sorts at or
                ' above '2000'.
                rs = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT  DATE_FORMAT(visit.visitdate,'%Y-%m-%d') AS DATE_SERV FROM visit  WHERE IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= DATE_FORMAT(NOW(),'%Y%m%d') AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) >= '2000'  GROUP BY visit.visitdate ")

            Else
                ' Incremental import, one key per visit changed since the watermark; when
                ' dateupdate is empty, visitdate stands in as the change time.
                rs = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT visit.visitno AS DATE_SERV FROM visit  WHERE IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) >= '" & tmpDupdate & "'  AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= '" & tmpCurrentDateTime & "' ")
            End If
        Else


            Call DRUUG_PREPARE_hospxp2()


            If tmpDupdate = "00000000000000" Then

                ' Full import in the other layout groups by year, so each later template query
                ' covers one whole year. Only visits with a non-empty ovst_seq.seq_id and a time
                ' below tmpCurrentDateTime and not in the future are counted.
                rs = ClsBusiness2.Lc_Business2.SELECT_TABLE("DATE_FORMAT(ov.vstdate ,'%Y') AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & tmpDupdate & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & tmpCurrentDateTime & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> ''  GROUP BY DATE_FORMAT(ov.vstdate ,'%Y') ORDER BY DATE_FORMAT(ov.vstdate ,'%Y')  ")

            Else

                ' Incremental variant of the query above, one key per vn in the same time window.
                rs = ClsBusiness2.Lc_Business2.SELECT_TABLE("ov.vn AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & tmpDupdate & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & tmpCurrentDateTime & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> ''  GROUP BY ov.vn ORDER BY ov.vn  ")

            End If

        End If

        If rs.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0

            For i = 0 To rs.Tables(0).Rows.Count - 1
                ' DATE_SERV is only an alias here; depending on the branch it holds a date, a
                ' visit number, a year or a vn.
                tmpVisitNo = rs.Tables(0).Rows(i).Item("DATE_SERV")


                If ModVariable.vImport43 = "1" Then
                    If tmpDupdate = "00000000000000" Then
                        ' Each of the four fragments matches one of the four key queries above and
                        ' is spliced into the stored template.
                        tmpVisitNo = " visit.visitdate = " & "'" & EscapeSqlText(tmpVisitNo) & "'"
                    Else
                        tmpVisitNo = " visit.visitno = " & "'" & EscapeSqlText(tmpVisitNo) & "'"
                    End If
                Else
                    If tmpDupdate = "00000000000000" Then
                        tmpVisitNo = " DATE_FORMAT(opi.vstdate ,'%Y') = " & "'" & EscapeSqlText(tmpVisitNo) & "'"
                    Else
                        tmpVisitNo = " opi.vn = " & "'" & EscapeSqlText(tmpVisitNo) & "'"
                    End If
                End If

                ' Cleared for each key so that, when no template row exists, the parts stay empty.
                k_TextScript1 = ""
                k_TextScript2 = ""
                k_TextCriteria1 = ""
                k_TextCriteria2 = ""
                k_DupDate = ""

                If ModVariable.vImport43 = "1" Then
                    ' The template is read again for every key. SQL1 is the column list, SQl2 the
                    ' FROM text, SQl3 the leading condition and SQl4 trailing text.
                    rsp2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'DRUG_OPD' ")
                Else
                    rsp2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DRUG_OPD' ")
                End If

                If rsp2.Tables(0).Rows.Count > 0 Then
                    k_TextScript1 = rsp2.Tables(0).Rows(0).Item("SQL1")
                    k_TextScript2 = rsp2.Tables(0).Rows(0).Item("SQl2")
                    k_TextCriteria1 = rsp2.Tables(0).Rows(0).Item("SQl3")
                    k_TextCriteria2 = rsp2.Tables(0).Rows(0).Item("SQl4")
                    k_DupDate = rsp2.Tables(0).Rows(0).Item("D_UPDATE")
                End If

                rs2 = New DataSet
                ' SQl3 must be a complete condition because the key fragment is joined to it with
                ' AND; SQl4 follows the fragment, so it can carry GROUP BY or ORDER BY. The result
                ' must expose SEQ, PID, DATE_SERV, CLINIC, DIDSTD, DNAME, AMOUNT, UNIT,
                ' UNIT_PACKING, DRUGPRICE, DRUGCOST, PROVIDER, D_UPDATE and DRUG_DOSE.
                rs2 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & k_TextScript1 & " FROM " & k_TextScript2 & " WHERE " & k_TextCriteria1 & " AND " & tmpVisitNo & " " & k_TextCriteria2 & "  ")


                If rs2.Tables(0).Rows.Count > 0 Then
                    For j = 0 To rs2.Tables(0).Rows.Count - 1

                        tmpDid = rs2.Tables(0).Rows(j).Item("SEQ")

                        tmpDname = ""
                        If Not IsDBNull(rs2.Tables(0).Rows(j).Item("DNAME")) Then
                            tmpDname = rs2.Tables(0).Rows(j).Item("DNAME")
                        Else
                            tmpDname = ""
                        End If

                        tmpDidstd = ""
                        If Not IsDBNull(rs2.Tables(0).Rows(j).Item("DIDSTD")) Then
                            tmpDidstd = rs2.Tables(0).Rows(j).Item("DIDSTD")
                        Else
                            tmpDidstd = ""
                        End If

                        tmpDrugDose24 = ""
                        If Not IsDBNull(rs2.Tables(0).Rows(j).Item("DRUG_DOSE")) Then
                            ' The dose text is mapped together with the drug code; an empty DIDSTD
                            ' is passed as "".
                            tmpDrugDose24 = ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE_MAP(tmpDidstd, rs2.Tables(0).Rows(j).Item("DRUG_DOSE"))
                        Else
                            tmpDrugDose24 = ""
                        End If

                        tmpDoctor = rs2.Tables(0).Rows(j).Item("CLINIC")

                        tmpD_UPDATE_pk = ""

                        ' A missing or empty source stamp becomes all zeros, the lowest possible
                        ' value, so it never replaces an existing local row.
                        If IsDBNull(rs2.Tables(0).Rows(j).Item("D_UPDATE")) Then
                            tmpD_UPDATE_pk = "00000000000000"
                        Else
                            If rs2.Tables(0).Rows(j).Item("D_UPDATE") = "" Then
                                tmpD_UPDATE_pk = "00000000000000"
                            Else
                                tmpD_UPDATE_pk = rs2.Tables(0).Rows(j).Item("D_UPDATE")

                            End If

                        End If

                        ' A local row is identified by SEQ, DNAME and CLINIC together.
                        rsDrug = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_drug_opd", " WHERE SEQ = '" & EscapeSqlText(tmpDid) & "' AND DNAME = '" & EscapeSqlText(tmpDname) & "' AND CLINIC = '" & EscapeSqlText(tmpDoctor) & "' ")

                        If rsDrug.Tables(0).Rows.Count > 0 Then
                            ' Replaces the row only when the local stamp is older. With
                            ' equal-length digit stamps, text order follows time order. An equal
                            ' or newer local row is left untouched.
                            If rsDrug.Tables(0).Rows(0).Item("D_UPDATE") < tmpD_UPDATE_pk Then
                                Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_drug_opd", " WHERE SEQ = '" & EscapeSqlText(tmpDid) & "' AND DNAME = '" & EscapeSqlText(tmpDname) & "' AND CLINIC = '" & EscapeSqlText(tmpDoctor) & "' ")

                                ' STATUS_AF '2' and FILE_ID '0' are fixed; FILE_ID '0' makes this
                                ' row count toward the watermark on the next run.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,DRUG_DOSE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("PID")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("SEQ")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DATE_SERV")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("CLINIC")) & "'," & "'" & EscapeSqlText(tmpDidstd) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DNAME")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("AMOUNT")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("UNIT")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("UNIT_PACKING")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DRUGPRICE")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DRUGCOST")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("PROVIDER")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("D_UPDATE")) & "'," & "'" & EscapeSqlText(tmpDrugDose24) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")

                            End If

                        Else

                            ' First sighting of this SEQ/DNAME/CLINIC key; it is stored with the
                            ' same columns and fixed values as the replacement above.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,DRUG_DOSE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("PID")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("SEQ")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DATE_SERV")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("CLINIC")) & "'," & "'" & EscapeSqlText(tmpDidstd) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DNAME")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("AMOUNT")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("UNIT")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("UNIT_PACKING")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DRUGPRICE")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("DRUGCOST")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("PROVIDER")) & "'," & "'" & EscapeSqlText(rs2.Tables(0).Rows(j).Item("D_UPDATE")) & "'," & "'" & EscapeSqlText(tmpDrugDose24) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")


                        End If

                        ' Counts every source row handled, including rows skipped because the
                        ' local copy was up to date.
                        dr = dr + 1
                        Me.Label8.Text = "นำเข้าได้ " & dr & " รายการ"
                        Me.Label8.Refresh()

                    Next
                End If


                ' Percent of keys done, for example 3 of 8 keys gives CInt(300 / 8) = CInt(37.5) =
                ' 38; the last key always gives 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / rs.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' The price-list step runs even when no keys were found, so codes already in m_drug_opd
        ' are still added.
        If ModVariable.vImport43 = "1" Then
            Call DRUUG_PREPARE()
        Else
            Call DRUUG_PREPARE_hosxp()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds a price-list entry for each drug code in m_drug_opd that l_drugprice lacks, then
    ''' refreshes indication and warning text for codes found in CDRUG.
    ''' </summary>
    Private Sub DRUUG_PREPARE()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim rs As DataSet
        Dim tmpCurrentDateTime As String
        Dim tmpPrice As String
        Dim tmpCostPrice As String
        Dim tmpDname As String
        Dim tmpDidstd As String
        Dim tmpUnit As String
        Dim tmpUnitPacking As String
        Dim tmpDrugCaution As String
        Dim tmpDrugProperties As String
        Dim tmpDrugCode24 As Object
        Dim tmpDateUpdate As String
        Dim rs2 As DataSet

        Dim i As Integer

        ' NOT IN skips codes already priced, and GROUP BY yields one row per DIDSTD; the name,
        ' units and prices come from one of that code's grouped rows.
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", "m_drug_opd", " WHERE IFNULL(DIDSTD,'') <> '' AND DIDSTD NOT IN(SELECT DIDSTD FROM l_drugprice)  GROUP BY DIDSTD ")

        If rs.Tables(0).Rows.Count > 0 Then
            ' Subtracts 543 from the four leading digits of the server time and appends the next
            ' ten characters, giving a 14-character stamp.
            tmpCurrentDateTime = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i = 0 To rs.Tables(0).Rows.Count - 1
                tmpDidstd = rs.Tables(0).Rows(i).Item("DIDSTD")
                ' Apostrophes are turned into spaces before escaping, so the stored text never
                ' contains a quote.
                tmpDname = rs.Tables(0).Rows(i).Item("DNAME").ToString.Replace("'", " ")
                tmpUnit = rs.Tables(0).Rows(i).Item("UNIT").ToString.Replace("'", " ")
                tmpUnitPacking = rs.Tables(0).Rows(i).Item("UNIT_PACKING").ToString.Replace("'", " ")
                tmpPrice = rs.Tables(0).Rows(i).Item("DRUGPRICE")
                tmpCostPrice = rs.Tables(0).Rows(i).Item("DRUGCOST")

                ' New entries get CHARGEITEM '04', CHARGELIST '000000', zero amounts and STATUS
                ' '1'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", "'04','000000','" & EscapeSqlText(tmpDidstd) & "', '" & EscapeSqlText(tmpDname) & "','" & EscapeSqlText(tmpUnit) & "', '" & EscapeSqlText(tmpUnitPacking) & "','" & EscapeSqlText(tmpPrice) & "','" & EscapeSqlText(tmpCostPrice) & "','0','0','" & ModVariable.vUSERID & "','" & tmpCurrentDateTime & "','1'")
            Next
        End If

        ' CDRUG is read through the second-database call; IFNULL turns nulls into '' so the <> ""
        ' tests below never meet DBNull.
        rs2 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DRUGCODE24,IFNULL(DRUGPROPERTIES,'') AS DRUGPROPERTIES,IFNULL(DRUGCAUTION,'') AS DRUGCAUTION", "CDRUG", " WHERE IFNULL(DRUGCODE24,'') <> '' ")

        If rs2.Tables(0).Rows.Count > 0 Then
            For i = 0 To rs2.Tables(0).Rows.Count - 1
                tmpDrugProperties = ""
                tmpDrugCaution = ""
                If rs2.Tables(0).Rows(i).Item("DRUGPROPERTIES") <> "" Then
                    tmpDrugProperties = rs2.Tables(0).Rows(i).Item("DRUGPROPERTIES").ToString
                End If

                If rs2.Tables(0).Rows(i).Item("DRUGCAUTION") <> "" Then
                    tmpDrugCaution = rs2.Tables(0).Rows(i).Item("DRUGCAUTION").ToString
                End If

                tmpDrugCode24 = rs2.Tables(0).Rows(i).Item("DRUGCODE24")

                ' The stamp is recomputed for each row, so rows updated in one run can carry
                ' slightly different times.
                tmpDateUpdate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                ' Every l_drugprice row with this code is updated, including ones that existed
                ' before this run, so CDRUG text overwrites earlier values each time.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "INDICATION = '" & EscapeSqlText(tmpDrugProperties) & "',WARNING = '" & EscapeSqlText(tmpDrugCaution) & "',D_UPDATE = '" & tmpDateUpdate & "',USER_REC = '" & ModVariable.vUSERID & "'", " DIDSTD = '" & EscapeSqlText(tmpDrugCode24) & "'")


            Next
        End If

    End Sub


End Class
