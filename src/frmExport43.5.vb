' Exports one configured table to a pipe-delimited text file: a header line of captions, then one
' line per row returned by a query. The export setup comes from two lookup tables.
' l_table43columns supplies the header captions. l_table43 supplies the column list, the name of
' the date column used for range filters, and whether to join send_person. The form's option
' buttons and check boxes pick the WHERE clause: all rows, rows in the date range of the two
' pickers, or rows with STATUS_AF = '1'. After a query in the last mode, a status update call
' runs.
Imports System.IO

Partial Public Class frmExport43
    Inherits Form

    ''' <summary>
    ''' Path is the output file and strTable is the key into l_table43 and l_table43columns.
    ''' strTable is later rewritten to the physical table name, so every query after the lookups
    ''' uses the rewritten value.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal strTable As String)
        ' strDev holds the separator written before each value. It is empty before the first value
        ' of a line and "|" after it, so a line never starts with a pipe.
        Dim strDev As String = ""
        ' Append is False, so an existing file at Path is overwritten, and text is written in
        ' Encoding.Default. The writer opens before any lookup runs, so the file exists even if a
        ' later step throws.
        Dim tw As StreamWriter = New StreamWriter(Path, False, System.Text.Encoding.Default)
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim ds3 As New DataSet
        Dim field As String
        Dim ColumnName As String = ""
        ' Holds only the header captions at first. It is replaced by the query result at the line
        ' that assigns ds3.Tables(0).
        Dim dt = New DataTable

        field = ""
        Dim DATE_SEND As String = ""
        Dim PERSON_USE As String = ""
        ' Adding +0 to ROWID makes the sort numeric, so a caption with ROWID 2 comes before one
        ' with 10 even when ROWID is stored as text.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CAPTION", "l_table43columns", " WHERE M_TABLE = '" & strTable & "' ORDER BY ROWID+0")
        ' With no caption rows, dt gets no columns and the header written below is just an empty
        ' line.
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Columns are named by CAPTION, so these names are the header text.
                ' DataTable.Columns.Add throws on a duplicate caption, and this line runs before
                ' the Try.
                dt.Columns.Add(ds.Tables(0).Rows(i).Item("CAPTION").ToString)
            Next
        End If
        ' Expects at least one l_table43 row for strTable. Rows(0) below throws when there is
        ' none, and because that is outside the Try, the exception reaches the caller.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", "  WHERE M_TABLE = '" & strTable & "' ")

        ' field is the SELECT column list passed to most export queries.
        field = ds2.Tables(0).Rows(0).Item("M_FIELD")
        ' DATE_SEND is a column name that is pasted unquoted into the date-range WHERE clauses
        ' below.
        DATE_SEND = ds2.Tables(0).Rows(0).Item("DATE_SEND")
        ' PERSON_USE = "1" selects the queries that join send_person as B and qualify this table's
        ' columns with alias A.
        PERSON_USE = ds2.Tables(0).Rows(0).Item("PERSON_USE")
        ' Maps the lookup key to a table name. For example, "Drug_OPD" becomes "m_drug_opd", and
        ' "PERSON" becomes "m_person", which the next check turns into "send_person".
        strTable = "m_" & strTable.ToLower
        If strTable = "m_person" Then
            strTable = "send_person"
        End If

        Try
            ''Write Head 
            For Each column As DataColumn In dt.Columns
                ' Writes the separator before the caption, so three captions a, b, c give "a|b|c".
                tw.Write(strDev)
                strDev = "|"
                tw.Write(column.ColumnName)
            Next
            tw.WriteLine()
            ' Resets the separator so the first field of the first data line has no leading pipe.
            strDev = ""

            '' Write Data 
            Dim row As DataRow
            Dim strdata As Object

            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            ' Full export: no date filter is applied in any branch of this mode.
            If optAll.Checked = True Then
                If strTable = "m_drug_opd" Then
                    ' m_drug_opd uses a fixed column list instead of field. It adds CID from
                    ' send_person, drops CHARGEITEM 02, 05 and 10, and sums AMOUNT per PID, SEQ,
                    ' DATE_SERV, CLINIC and DIDSTD, so each group becomes one line.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", " m_drug_opd A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                ElseIf strTable = "m_labfu" Then
                    ' Keeps only rows with STATUS_AF '1', whose LAB_CODE is flagged SEND43 = '1'
                    ' in l_labprice, and whose SEQ is not NULL or empty. IFNULL makes NULL compare
                    ' as ''.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' ) AND  IFNULL(SEQ,'') <> '' ")

                ElseIf strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    ' The person-type tables exclude both STATUS_AF '8' and '0'; the other tables
                    ' in this mode exclude only '8'.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                ElseIf strTable = "m_appointment" Then
                    ' Drops appointments whose APTYPE starts with 'X'.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND A.STATUS_AF <> '8' ")
                Else
                    If PERSON_USE = "1" Then
                        ' STATUS_AF is qualified with A because send_person also has a STATUS_AF
                        ' column, as the person-table filter above shows.
                        ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE  A.STATUS_AF <> '8' ")
                    Else
                        ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE STATUS_AF <> '8' ")
                    End If
                End If
            ElseIf optUpdate.Checked = True Then
                If strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    If strTable = "send_person" Then
                        If chkPersonService.Checked = True Then
                            ' Selects people with a record in the picker range in any of the
                            ' listed service tables. Dates are built by taking the "yyyyMMdd" text
                            ' of each picker and subtracting 543 from its first four digits. For
                            ' example, "25670315" gives 2567 − 543 = 2024, which becomes 20240315.
                            ' Columns compared with 14 digits get "000000" and "999999" appended
                            ' as bounds.
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE PID IN(SELECT PID FROM m_service WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8')  OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_fp WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_anc WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_prenatal WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_labor WHERE (BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_newborn WHERE (BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_women WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_death WHERE (DDEATH >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DDEATH <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_chronic WHERE (DATE_DIAG >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8') AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        Else
                            ' Without the service check, a person-type table is filtered by
                            ' FILE_ID = '1' instead of by date.
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        End If

                    Else
                        ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                    End If


                Else
                    ' In this mode most tables are filtered only on the DATE_SEND column. m_labfu
                    ' and m_appointment also accept rows whose A.D_UPDATE falls in the range, and
                    ' m_provider has no date filter.
                    If chkNHSO.Checked = True Then
                        If strTable = "m_drug_opd" Then
                            ' Same grouping and CHARGEITEM exclusion as the full export, limited
                            ' to DATE_SEND in range and A.STATUS_AF not '8'.
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                        ElseIf strTable = "m_labfu" Then
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''   ")

                        ElseIf strTable = "m_provider" Then
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE STATUS_AF <> '8' ")
                        ElseIf strTable = "m_appointment" Then
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                        Else
                            If PERSON_USE = "1" Then
                                ' D_UPDATE holds 14 digits, so it needs the padded bounds. A value
                                ' of 20240315103000 is greater than the 8-digit bound 20240315 and
                                ' would be missed, but it passes the bound 20240315999999.
                                If DATE_SEND <> "D_UPDATE" Then
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF <> '8' ")
                                Else
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                End If
                            Else
                                If DATE_SEND <> "D_UPDATE" Then
                                    ' For non-joined tables, the unqualified DATE_SEND and
                                    ' STATUS_AF refer to strTable itself.
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND STATUS_AF <> '8' ")

                                Else
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE ((D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                                End If

                            End If
                        End If
                    Else
                        ''---------------- For Upgrade UCS and NEWVersion Only!!! ----------------
                        If strTable = "m_drug_opd" Then
                            ' Unlike the branch above, rows pass when either DATE_SEND or
                            ' A.D_UPDATE falls in the range.
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD")

                        ElseIf strTable = "m_labfu" Then
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''   ")

                        ElseIf strTable = "m_appointment" Then
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")

                        ElseIf strTable = "m_provider" Then
                            ' A provider is exported if it was updated in the range or appears in
                            ' m_diagnosis_opd with a DATE_SERV in the range.
                            ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) OR PROVIDER IN(SELECT PROVIDER FROM m_diagnosis_opd WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "   AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF <> '8'")
                        Else
                            If PERSON_USE = "1" Then
                                If DATE_SEND <> "D_UPDATE" Then
                                    ' Either condition passes a row: the DATE_SEND day range or
                                    ' the padded D_UPDATE range.
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                Else
                                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND A.STATUS_AF <> '8' ")
                                End If
                            Else
                                ' No D_UPDATE special case here. If DATE_SEND is D_UPDATE, the
                                ' first half compares it with 8-digit bounds and the second half
                                ' with 14-digit bounds, joined by OR.
                                ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, " WHERE ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                            End If
                        End If
                    End If
                End If


            ElseIf optNew.Checked = True Then
                If strTable = "m_drug_opd" Then
                    ' No join in this mode, so the columns are unqualified and CID is not
                    ' included, unlike the other m_drug_opd queries.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE", strTable, "WHERE STATUS_AF = '1' AND CHARGEITEM NOT IN('02','05','10') GROUP BY PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                ElseIf strTable = "m_labfu" Then
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A", "WHERE STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1')  AND IFNULL(SEQ,'') <> ''  ")
                ElseIf strTable = "m_appointment" Then
                    ' m_appointment still uses the date range here, while the other tables in this
                    ' mode filter only on STATUS_AF.
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable & " A", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & DATE_SEND & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & DATE_SEND & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                Else
                    ds3 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(field, strTable, "WHERE STATUS_AF = '1' ")
                End If
                ' Runs after ds3 has been filled, so the lines written below come from the rows
                ' read before this call. Its arguments pair the strings STATUS_AF = '4' and
                ' STATUS_AF = '1' for strTable.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, " STATUS_AF = '4'", " STATUS_AF = '1'")
            End If

            ' If no option button is checked, ds3 is still the empty DataSet created above.
            ' Tables(0) then throws inside the Try, and the file keeps only its header line.
            dt = ds3.Tables(0)

            For Each row In dt.Rows
                ' Writes every value of the row in result-column order, so the line matches the
                ' header only when l_table43columns lists the captions in the same order as field.
                For Each strdata In row.ItemArray
                    tw.Write(strDev)
                    strDev = "|"
                    ' Values go through TextWriter.Write(Object), so DBNull is written as empty
                    ' text. For example, a row ("H1", DBNull, 5) becomes "H1||5".
                    tw.Write(strdata)
                Next
                ' Resets the separator before the line ends, so the next row starts without a
                ' pipe.
                strDev = ""
                tw.WriteLine()

            Next

        Catch ex As Exception
            ' Errors are only printed to the console and the method returns normally. The file
            ' keeps whatever lines were written before the failure.
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        ' Runs after the Try whether or not an error was caught, so the buffered lines are flushed
        ' to the file.
        tw.Close()
        tw.Dispose()
        ' dt is the query result table here unless the Tables(0) lookup failed, in which case it
        ' is still the caption table.
        dt.Dispose()
    End Sub

End Class
