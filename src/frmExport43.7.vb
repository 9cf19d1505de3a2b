' Writes a pipe-delimited UTF-8 text export of one table, choosing its rows from the form's option
' buttons, check boxes and two date pickers. The header captions come from l_table43columns. The
' column list, the date column and the person-join flag come from one l_table43 row, so these
' lookups must run first: every later query is built from them. The physical table name is then
' derived, one hand-built SELECT is chosen for the mode and table, and each returned row is
' written as one line. Errors raised inside the export step are written to the console, and the
' file is then closed with whatever was already written.
Imports System.IO

Partial Public Class frmExport43
    Inherits Form

    ''' <summary>
    ''' Path is the output file and strTable the short table key stored in M_TABLE. The key is
    ''' looked up as given, then reused in lower case with an m_ prefix as the physical table name.
    ''' </summary>
    Private Sub Exp_DataUTF8(ByVal Path As String, ByVal strTable As String)
        ' Separator written before the next value. It starts empty so the first value on each line
        ' has no leading pipe, and it becomes a pipe after that.
        Dim strHead As String = ""
        Dim sw As StreamWriter
        Dim W_FILED As DataSet
        Dim W_PATIENT As DataSet
        Dim ds_send As DataSet
        Dim W_COLUMN As String = ""
        Dim DT_COLUMN As New DataTable
        Dim strWhere As String = ""
        Dim strField As String = ""
        Dim strDate_Send As String = ""
        Dim per_use As String = ""
        ' Passing False leaves out the UTF-8 byte order mark. Because the StreamWriter is opened
        ' with append set to False, an existing file at Path is overwritten, not extended.
        Dim encoding As New System.Text.UTF8Encoding(False)
        sw = New StreamWriter(Path, False, encoding)
        W_FILED = New DataSet
        W_PATIENT = New DataSet
        ds_send = New DataSet
        ' Doubling single quotes keeps the key a valid SQL string literal. The +0 makes the
        ' database order ROWID as a number, so a row numbered 2 comes before 10 even when the
        ' column holds text.
        W_FILED = ClsBusiness.Lc_Business.SELECT_TABLE("CAPTION", "l_table43columns", " WHERE M_TABLE = '" & strTable.Replace("'", "''") & "' ORDER BY ROWID+0")
        ' When no captions are found, DT_COLUMN has no columns, and the header written below is an
        ' empty line.
        If (W_FILED.Tables(0).Rows.Count) > 0 Then
            For i As Integer = 0 To W_FILED.Tables(0).Rows.Count - 1
                ' Each caption becomes a column name only so the header loop can read it back.
                ' Captions are added in ROWID order, so header order follows the lookup table, not
                ' the SELECT below. DataColumnCollection.Add throws on a repeated name, so
                ' captions must be unique.
                DT_COLUMN.Columns.Add(W_FILED.Tables(0).Rows(i)("CAPTION").ToString)
            Next
        End If

        ' Only the first matching row is used. An empty result makes Rows(0) throw, and since this
        ' runs before the Try block, the exception reaches the caller.
        ds_send = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", "  WHERE M_TABLE = '" & strTable.Replace("'", "''") & "' ")
        ' M_FIELD is pasted verbatim as the SELECT column list. When a branch joins send_person,
        ' any column that exists in both tables must already carry its A. or B. prefix, or the
        ' query becomes ambiguous.
        strField = ds_send.Tables(0).Rows(0)("M_FIELD")
        ' DATE_SEND holds a column name, not a value; it is pasted into the WHERE clauses below as
        ' the column to range-filter on. The comparison with "D_UPDATE" further down depends on
        ' its exact spelling.
        strDate_Send = ds_send.Tables(0).Rows(0)("DATE_SEND")
        ' A PERSON_USE of "1" sends the generic branches to the form that joins send_person as B.
        ' Any other value selects from the table alone.
        per_use = ds_send.Tables(0).Rows(0)("PERSON_USE")
        ' For example, a key of DRUG_OPD becomes m_drug_opd, and PERSON becomes m_person, which
        ' the next line redirects to send_person.
        strTable = "m_" & strTable.ToLower
        If strTable = "m_person" Then strTable = "send_person"

        Try

            ' The header line holds the captions joined by pipes. strHead is reset afterwards so
            ' the first data line also starts without a separator.
            For Each col As DataColumn In DT_COLUMN.Columns
                sw.Write(strHead)
                strHead = "|"
                sw.Write(col.ColumnName)
            Next
            sw.WriteLine()
            strHead = ""
            ' This runs after the two lookups above and before any export query.
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ' The modes are tested in order, so at most one runs. If none is checked, W_PATIENT
            ' stays the empty DataSet created earlier, and reading Tables(0) below throws. That is
            ' caught, leaving a file with only the header.
            If optAll.Checked = True Then  'ทั้งหมด
                If strTable = "m_drug_opd" Then

                    ' Drug rows use a fixed column list in place of M_FIELD. They are grouped per
                    ' person, visit, service date, clinic and drug code, so AMOUNT is summed
                    ' across repeated lines, and CID comes from the joined send_person row.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", " m_drug_opd A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                ElseIf strTable = "m_labfu" Then
                    ' Lab rows are exported only with STATUS_AF of '1', a LAB_CODE flagged SEND43
                    ' = '1' in l_labprice, and a non-empty SEQ. IFNULL makes a NULL SEQ or flag
                    ' count as empty.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' ) AND  IFNULL(SEQ,'') <> '' ")


                ElseIf strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    ' The four send_ tables leave out STATUS_AF values 8 and 0. Other tables in
                    ' this mode leave out only 8.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                ElseIf strTable = "m_appointment" Then
                    ' Appointments whose APTYPE starts with X are left out in every mode.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, (strTable) & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND A.STATUS_AF <> '8' ")

                ElseIf per_use = "1" Then
                    ' A.STATUS_AF is qualified because send_person, joined as B, may have a
                    ' STATUS_AF column of its own.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, (strTable) & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE  A.STATUS_AF <> '8' ")
                Else
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE STATUS_AF <> '8' ")
                End If

            ElseIf optUpdate.Checked = True Then '############ Export ปรับปรุง
                ' In this mode, send_ tables are filtered by FILE_ID or by activity, not by
                ' DATE_SEND.
                If strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    If strTable = "send_person" Then
                        ' Each picker value is formatted as yyyyMMdd, and 543 is subtracted from
                        ' its first four characters: VB converts the string to a number for the
                        ' subtraction. The month-day part is then appended. A year text of 2600
                        ' with day part 0315 gives 20570315. The start bound takes the last four
                        ' characters and the end bound formats MMdd, which yield the same digits.
                        ' The query keeps persons with a matching row in any of the listed tables
                        ' inside the range.
                        If chkPersonService.Checked = True Then
                            ' D_UPDATE and BDATE bounds get 000000 and 999999 appended, so a day
                            ' value D becomes the range D000000 to D999999 and covers every time
                            ' on both end days. The other date columns are compared with the bare
                            ' eight digits.
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, _
                         " WHERE PID IN(SELECT PID FROM m_service WHERE (DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') " & _
                         " OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_fp WHERE (DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_anc WHERE (DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_prenatal WHERE (D_UPDATE >= " & _
                         (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999) AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_labor WHERE (BDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND BDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999) AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_newborn WHERE (BDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND BDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999) AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_women WHERE (D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999) AND STATUS_AF <> '8') " & _
                         "OR PID IN(SELECT PID FROM m_death WHERE (DDEATH >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DDEATH <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') " & _
                                "OR PID IN(SELECT PID FROM m_chronic WHERE (DATE_DIAG >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND DATE_DIAG <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") AND STATUS_AF <> '8') AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        Else
                            ' Without the service check, send_person rows are picked by FILE_ID =
                            ' '1' instead of by date, the same rule the other send_ tables use
                            ' below.
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        End If


                    Else
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                    End If
                ElseIf chkNHSO.Checked = True Then 'ส่วนกลาง
                    ' With the NHSO box checked, tables are filtered only on their DATE_SEND
                    ' column, except appointments, which also accept D_UPDATE. Drugs keep the same
                    ' grouping and charge exclusion as in full mode.
                    If strTable = "m_drug_opd" Then
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") ) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                    ElseIf strTable = "m_labfu" Then
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ")) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''     ")

                    ElseIf strTable = "m_provider" Then
                        ' In this sub-mode, providers are not date-filtered: every row whose
                        ' status is not 8 is exported.
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE STATUS_AF <> '8' ")

                    ElseIf strTable = "m_appointment" Then
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' ")
                    ElseIf per_use = "1" Then
                        ' When the date column is D_UPDATE, it is compared against the
                        ' fourteen-digit padded bounds instead, since those bounds are built with
                        ' a time part. Any other column gets the eight-digit bounds.
                        If strDate_Send <> "D_UPDATE" Then
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ")) AND A.STATUS_AF <> '8' ")
                        Else
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' ")

                        End If


                    Else
                        If strDate_Send <> "D_UPDATE" Then
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ")) AND STATUS_AF <> '8' ")
                        Else
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE ((D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND STATUS_AF <> '8' ")

                        End If
                    End If
                Else
                    ' With the NHSO box unchecked, a row qualifies if its DATE_SEND column falls
                    ' in the range or its D_UPDATE falls in the padded range. Either change brings
                    ' it in.
                    If strTable = "m_drug_opd" Then

                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                    ElseIf strTable = "m_labfu" Then

                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''  ")

                    ElseIf strTable = "m_appointment" Then
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' ")
                    ElseIf strTable = "m_provider" Then
                        ' Providers qualify if they were updated in the range or are named on an
                        ' m_diagnosis_opd row whose DATE_SERV lies in the range.
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE (D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999) OR PROVIDER IN(SELECT PROVIDER FROM m_diagnosis_opd WHERE DATE_SERV >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "   AND DATE_SERV <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ")  AND STATUS_AF <> '8'")

                    ElseIf per_use = "1" Then
                        If strDate_Send <> "D_UPDATE" Then
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' ")

                        Else
                            W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND A.D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND A.STATUS_AF <> '8' ")

                        End If


                    Else
                        ' This generic branch has no special case for a DATE_SEND of D_UPDATE.
                        ' Both range tests are always built, the first with eight-digit bounds and
                        ' the second with padded bounds.
                        W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND STATUS_AF <> '8' ")

                    End If
                End If
            ElseIf optNew.Checked = True Then
                ' New mode picks rows by STATUS_AF = '1' rather than by date. The drug query here
                ' does not join send_person, so its column list has no CID and no A. prefixes.
                If strTable = "m_drug_opd" Then
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE", strTable, "WHERE STATUS_AF = '1' AND CHARGEITEM NOT IN('02','05','10') GROUP BY PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                ElseIf strTable = "m_labfu" Then
                    ' The alias A is declared without a join, so the qualified names in M_FIELD
                    ' still resolve.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A", "WHERE STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1')  AND IFNULL(SEQ,'') <> ''  ")

                ElseIf strTable = "m_appointment" Then
                    ' Unlike the other new-mode branches, appointments are chosen by the date
                    ' ranges and a status other than 8, not by STATUS_AF = '1'.
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable & " A", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & strDate_Send & " >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & " AND " & strDate_Send & " <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & ") OR (D_UPDATE >= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) - 543) & Microsoft.VisualBasic.Strings.Right(Format(DateTimePicker1.Value, "yyyyMMdd"), 4) & "000000 AND D_UPDATE <= " & (Microsoft.VisualBasic.Strings.Left(Format(DateTimePicker2.Value, "yyyyMMdd"), 4) - 543) & Format(DateTimePicker2.Value, "MMdd") & "999999)) AND STATUS_AF <> '8' ")
                Else
                    W_PATIENT = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, "WHERE STATUS_AF = '1' ")
                End If
                ' This call comes after the select, so whatever it changes in the source table
                ' cannot alter the rows already fetched into W_PATIENT.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, " STATUS_AF = '4'", " STATUS_AF = '1'")
            End If

            ' The header table is replaced by the query result. Header captions and data values
            ' are matched only by position, so the caption count and M_FIELD's column count must
            ' agree for columns to line up.
            DT_COLUMN = W_PATIENT.Tables(0)
            For Each dr As DataRow In DT_COLUMN.Rows
                ' ItemArray follows the SELECT column order. TextWriter.Write(Object) writes each
                ' value's ToString text, so a DBNull value produces an empty field between the
                ' pipes.
                For Each item As Object In dr.ItemArray
                    sw.Write(strHead)
                    strHead = "|"
                    sw.Write(item)
                Next
                strHead = ""
                sw.WriteLine()
            Next

        Catch ex As Exception
            ' The error is only logged, and execution falls through to close the file. The caller
            ' gets no exception and may receive a file cut off after any row.
            Console.Write("ERROR: " & ex.Message)
        End Try

        ' Closing flushes the writer's buffer to disk. Without it, lines written since the last
        ' flush could be missing from the file.
        sw.Close()
        sw.Dispose()

        ' When the Try block reached its end, DT_COLUMN here is the result table taken from
        ' W_PATIENT, not the caption table built at the start.
        DT_COLUMN.Dispose()
    End Sub

End Class
