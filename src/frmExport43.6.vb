' Writes one configured table to a pipe-delimited text file: the first line holds the column
' captions, and each later line holds one exported record. Exp_DataNoencode reads its settings
' from l_table43 and l_table43columns, then maps the table name to the physical table it reads. It
' picks a filter from the checked export option (optAll, optUpdate or optNew), from chkNHSO and
' chkPersonService, and from the two date pickers. It streams every returned row to the file, and
' in the optNew case it then calls Updatem_table on the same table.
Imports System.IO
Imports ZipForge
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites the file at Path. The header comes from the caption rows, while the data columns
    ''' come from the M_FIELD list of l_table43, or from a fixed list for m_drug_opd, so the two are
    ''' built independently. Query errors are only written to the console, and whatever was written
    ''' before the failure stays in the file.
    ''' </summary>
    Private Sub Exp_DataNoencode(ByVal Path As String, ByVal strTable As String)

        Dim strSplit As String = ""
        ' Passing False as the append flag truncates any existing file, so each call produces a
        ' complete new export rather than adding to an old one.
        Dim myFilestream As New StreamWriter(Path, False)
        Dim ds As New DataSet
        Dim dsTable As New DataSet
        Dim dsData As New DataSet

        Dim dt As New DataTable()
        Dim strDcumentno As String = ""
        Dim strNotencode As String = ""
        Dim strDate As String = ""
        Dim strPersonUse As String = ""

        'check notencode,person_use,date_use
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CAPTION", "l_table43columns", " WHERE M_TABLE = '" & strTable & "' ORDER BY ROWID+0")

        ' The captions only become column names of dt, and those names are the header text.
        ' Ordering by ROWID+0 sorts numerically, so 10 follows 9 instead of 1. A repeated caption
        ' makes Columns.Add throw, and this happens before the Try.
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dt.Columns.Add(ds.Tables(0).Rows(i)("CAPTION").ToString)
            Next
        End If
        ' Every branch below depends on the single row read here, so these reads sit outside the
        ' Try. If l_table43 has no row for strTable, the exception goes to the caller.
        dsTable = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", "  WHERE M_TABLE = '" & strTable & "' ")
        ' M_FIELD is used as the select list, DATE_SEND as the name of the date column in range
        ' filters, and PERSON_USE = "1" as the switch that joins send_person.
        strNotencode = dsTable.Tables(0).Rows(0)("M_FIELD")
        strDate = dsTable.Tables(0).Rows(0)("DATE_SEND")
        strPersonUse = dsTable.Tables(0).Rows(0)("PERSON_USE")

        ' Maps the configured name to the stored table, for example "Drug_OPD" becomes
        ' "m_drug_opd". "Person" would become "m_person", which is then redirected to send_person.
        strTable = "m_" & strTable.ToLower()
        If strTable = "m_person" Then
            strTable = "send_person"
        End If
        Try
            ' strSplit is empty before the first caption and "|" afterwards, so the separator
            ' appears only between names and never at the start or end of the line.
            For Each column As DataColumn In dt.Columns

                myFilestream.Write(strSplit)
                strSplit = "|"
                myFilestream.Write(column.ColumnName)
            Next
            myFilestream.WriteLine()
            ' Resets the separator so the first data field of the first row is also written
            ' without a leading "|".
            strSplit = ""
            ' Runs before any Select_EXPORT_TEXT call in this method.
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ' Only one of the three options is expected to be checked. If none is, dsData stays an
            ' empty DataSet with no tables, so dsData.Tables(0) below throws and the Catch reports
            ' it.
            If optAll.Checked Then
                ' For drug rows the select list is fixed instead of using M_FIELD. AMOUNT is
                ' summed per PID, SEQ, DATE_SERV, CLINIC and DIDSTD, rows with CHARGEITEM 02, 05
                ' or 10 are left out, and CID is taken from the joined send_person row.
                If strTable = "m_drug_opd" Then
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", " m_drug_opd A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")
                ElseIf strTable = "m_labfu" Then
                    ' Lab rows are limited to STATUS_AF = '1', to lab codes whose SEND43 flag in
                    ' l_labprice is '1', and to rows with a non-empty SEQ. IFNULL makes a NULL SEQ
                    ' or SEND43 count as empty.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, (strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)"), "WHERE A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' ) AND IFNULL(SEQ,'') <> '' ")
                ElseIf strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    ' The four send_ tables are exported in full, except for rows whose STATUS_AF
                    ' is '8' or '0'.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                ElseIf strTable = "m_appointment" Then
                    ' Appointments whose APTYPE starts with 'X' are skipped. STATUS_AF is
                    ' qualified with A because send_person, which is joined here, also has a
                    ' STATUS_AF column.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND A.STATUS_AF <> '8' ")
                Else
                    ' PERSON_USE = "1" joins send_person on PID, which makes its columns available
                    ' to the M_FIELD list. The filter is then written as A.STATUS_AF so it applies
                    ' to the exported table.
                    If strPersonUse = "1" Then
                        dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE  A.STATUS_AF <> '8' ")
                    Else
                        dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE STATUS_AF <> '8' ")
                    End If
                End If
            ElseIf optUpdate.Checked Then
                ' In update mode the four send_ tables are not filtered by date, except
                ' send_person when chkPersonService is checked. The others are limited to FILE_ID
                ' = '1'.
                If strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    If strTable = "send_person" Then
                        If chkPersonService.Checked Then
                            ' Selects persons whose PID appears in any listed activity table
                            ' within the picker range. Each bound takes the year from yyyyMMdd and
                            ' subtracts 543, then appends MMdd: a picker date of 25670115 gives
                            ' "2567" - 543 = 2024, so the bound is 20240115. VB evaluates the
                            ' minus before the & concatenations. Columns holding 14-digit
                            ' timestamps get "000000" and "999999" appended to cover whole days.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE PID IN(SELECT PID FROM m_service WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') " & " OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_fp WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_anc WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_prenatal WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_labor WHERE (BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_newborn WHERE (BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_women WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_death WHERE (DDEATH >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DDEATH <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_chronic WHERE (DATE_DIAG >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        Else
                            ' When chkPersonService is not checked, send_person uses the same
                            ' FILE_ID filter as the other send_ tables.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        End If

                    Else
                        dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                    End If

                Else
                    ' chkNHSO narrows update mode: most tables are then filtered only on their
                    ' DATE_SEND column. The branch without it also accepts rows whose D_UPDATE
                    ' falls in the range.
                    If chkNHSO.Checked Then

                        If strTable = "m_drug_opd" Then
                            ' The date column named by strDate is compared with 8-digit bounds.
                            ' With pickers set to 25670101 and 25670131, the condition is strDate
                            ' >= 20240101 AND strDate <= 20240131.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                        ElseIf strTable = "m_labfu" Then
                            ' Lab rows keep the same SEND43, STATUS_AF = '1' and SEQ rules as in
                            ' the optAll case, with the DATE_SEND range added.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''  ")
                        ElseIf strTable = "m_provider" Then
                            ' With chkNHSO checked, providers are exported without any date
                            ' filter, only excluding STATUS_AF '8'.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE STATUS_AF <> '8' ")
                        ElseIf strTable = "m_appointment" Then
                            ' Appointments match either their DATE_SEND range or an A.D_UPDATE
                            ' timestamp range, for example 20240101000000 to 20240131999999, and
                            ' 'X' types are still excluded.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                        Else
                            If strPersonUse = "1" Then
                                ' When DATE_SEND is D_UPDATE itself, that column holds 14-digit
                                ' timestamps, so the padded bounds are used instead of the 8-digit
                                ' ones.
                                If strDate <> "D_UPDATE" Then
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF <> '8' ")
                                Else
                                    ' Only the timestamp range on A.D_UPDATE is applied here,
                                    ' qualified because send_person is joined.
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                End If

                            Else
                                If strDate <> "D_UPDATE" Then
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND STATUS_AF <> '8' ")
                                Else
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE ((D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                                End If
                            End If
                        End If
                    Else
                        ' Without chkNHSO, drug rows qualify by DATE_SEND or by D_UPDATE in the
                        ' range. They are then grouped and filtered by CHARGEITEM as in the optAll
                        ' case.
                        If strTable = "m_drug_opd" Then
                            ' The OR between the two ranges is wrapped in its own parentheses so
                            ' that the STATUS_AF and CHARGEITEM conditions apply to both of them.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", _
                                                                strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' " & _
                                                                        "AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                        ElseIf strTable = "m_labfu" Then
                            ' Same lab rules as the chkNHSO branch. This branch has no D_UPDATE
                            ' alternative, unlike the drug and appointment branches next to it.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''    ")
                        ElseIf strTable = "m_appointment" Then
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                        ElseIf strTable = "m_provider" Then
                            ' Providers qualify by their own D_UPDATE range or by appearing as
                            ' PROVIDER on m_diagnosis_opd rows whose DATE_SERV lies in the range.
                            dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) OR PROVIDER IN(SELECT PROVIDER FROM m_diagnosis_opd WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "   AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF <> '8'")
                        Else

                            If strPersonUse = "1" Then
                                If strDate <> "D_UPDATE" Then
                                    ' When DATE_SEND names another column, a row qualifies if
                                    ' either that date or A.D_UPDATE falls in the range. For
                                    ' example, a visit dated before the range but edited inside it
                                    ' is still exported.
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                Else
                                    ' When DATE_SEND is already D_UPDATE, the single timestamp
                                    ' range is enough.
                                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                End If
                            Else
                                ' Without the send_person join, the same either-date rule is
                                ' applied using unqualified column names. This branch does not
                                ' check whether strDate is D_UPDATE.
                                dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, " WHERE ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                            End If
                        End If

                    End If


                End If

            ElseIf optNew.Checked Then
                ' optNew exports rows still marked STATUS_AF = '1' and does not use the date
                ' pickers, except for appointments.
                If strTable = "m_drug_opd" Then
                    ' Same grouping and CHARGEITEM exclusion as the other drug queries. There is
                    ' no send_person join here, so CID is not part of this select list.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE", strTable, "WHERE STATUS_AF = '1' AND CHARGEITEM NOT IN('02','05','10') GROUP BY PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                ElseIf strTable = "m_labfu" Then
                    ' The alias A is kept, with no join, so that M_FIELD lists written with A.
                    ' prefixes still resolve.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A", "WHERE STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1')  AND IFNULL(SEQ,'') <> '' ")
                ElseIf strTable = "m_appointment" Then
                    ' Appointments are selected by date range and D_UPDATE rather than by
                    ' STATUS_AF = '1', apart from excluding status '8' and 'X' types.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable & " A", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                Else
                    ' Every other table in optNew returns only its rows with STATUS_AF = '1'.
                    dsData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strNotencode, strTable, "WHERE STATUS_AF = '1' ")
                End If
                ' The update runs after the select, so the rows just read still had STATUS_AF =
                ' '1' when selected. Its arguments pair STATUS_AF = '4' with STATUS_AF = '1'. If
                ' the select throws, this line is skipped.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, " STATUS_AF = '4'", " STATUS_AF = '1'")
            End If
            ' dt now refers to the query result instead of the caption table, so the data columns
            ' follow the select list, not the header.
            dt = dsData.Tables(0)
            For Each row As DataRow In dt.Rows
                Dim fields = row.ItemArray()

                For Each field As Object In fields

                    ' Uses the same empty-then-"|" pattern as the header, so each data line has
                    ' one separator fewer than its number of fields.
                    myFilestream.Write(strSplit)
                    strSplit = "|"
                    ' Write(Object) writes the value's ToString. A DBNull field becomes an empty
                    ' string, and dates and numbers use the current culture's formatting.
                    myFilestream.Write(field)

                Next
                ' The separator is reset before WriteLine so the next row starts without a leading
                ' "|".
                strSplit = ""
                myFilestream.WriteLine()

            Next
        Catch ex As Exception
            ' The exception is only written to the console, so a failed query leaves a file with
            ' just the header line, and the caller gets no error.
            Console.Write("ERROR: " + ex.Message)
        Finally

        End Try
        ' Closing flushes the buffered text to disk. The writer is closed after the Try, so a file
        ' is closed whether or not the export inside the Try succeeded.
        myFilestream.Close()
        myFilestream.Dispose()
        dt.Dispose()

    End Sub

End Class
