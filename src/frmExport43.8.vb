' Exports one configured table to a pipe-delimited UTF-8 text file, choosing rows by the export
' mode set on the form. Exp_DataUTF8_2 first reads two lookup tables: l_table43columns supplies
' the header captions, and l_table43 supplies the select column list, the name of the date column
' used in range filters, and whether the source table is joined to send_person. It then builds a
' WHERE clause from the mode options (optAll, optUpdate, optNew), the chkPersonService and chkNHSO
' boxes and the two date pickers, and runs it through Select_EXPORT_TEXT. It writes a header line
' and then one line per result row. Errors inside the export go to the console and are not raised,
' so after a failure the file may hold only the header or part of the rows.
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports System.Net.Mail
Imports System.Data
Imports System.Data.SqlClient


Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes strTable's export file to Path. strTable is the table name as stored in l_table43 and
    ''' l_table43columns, such as "PERSON", and the physical table name is derived from it after
    ''' those lookups. Beyond its arguments, the method reads optAll, optUpdate, optNew,
    ''' chkPersonService, chkNHSO and both DateTimePickers from the form.
    ''' </summary>
    Private Sub Exp_DataUTF8_2(ByVal Path As String, ByVal strTable As String)

        ' Passing True makes the encoding emit a UTF-8 byte order mark at the start of the file.
        Dim utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding(True)
        ' Append is False, so an existing file at Path is overwritten rather than extended. The
        ' writer opens before the lookups below, so the file is created or emptied even if those
        ' lookups throw.
        Dim myStreamWriter As StreamWriter = New StreamWriter(Path, False, utf8)
        ' Separator written before each field. It is empty for the first field of a line and "|"
        ' after that, so a line never starts or ends with a separator.
        Dim ch As String = ""
        Dim dsExport As DataSet = New DataSet
        Dim dsExprot2 As DataSet = New DataSet
        Dim dsExpViewData As DataSet = New DataSet
        Dim strCaption As String = ""
        ' Starts as a table whose columns carry the header captions. It is later replaced by the
        ' query result, so the same variable serves both the header and the data.
        Dim DT As DataTable = New DataTable
        ' str_table receives M_FIELD, the select column list. d_export receives DATE_SEND, a
        ' column name pasted into the date range filters. package receives PERSON_USE.
        Dim d_export, str_table As String
        Dim package As String
        str_table = ""
        d_export = ""
        package = ""

        ' Header captions for this table, sorted by ROWID as a number, so ROWID 10 follows 9 even
        ' if ROWID is stored as text.
        dsExport = ClsBusiness.Lc_Business.SELECT_TABLE("CAPTION", "l_table43columns", " WHERE M_TABLE = '" & strTable & "' ORDER BY ROWID+0")
        ' With no caption rows the header table has no columns, and the header line written below
        ' is empty.
        If dsExport.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsExport.Tables(0).Rows.Count - 1
                ' Column names must be unique in a DataTable, so two identical captions for one
                ' table make Add throw here, outside the Try.
                DT.Columns.Add(dsExport.Tables(0).Rows(i).Item("CAPTION").ToString)
            Next
        End If

        ' One settings row per table: the select column list, the date column for range filters,
        ' and the flag that decides the join to send_person.
        dsExprot2 = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", _
                                                         "  WHERE M_TABLE = '" & strTable & "' ")
        ' Rows(0) needs at least one l_table43 row for strTable. With none, this throws before the
        ' Try, so the exception reaches the caller and not the console. If several rows match,
        ' only the first is used.
        str_table = dsExprot2.Tables(0).Rows(0).Item("M_FIELD")
        ' DATE_SEND holds a column name, not a date value. It is inserted into the WHERE text as
        ' is, so it must name a column of the queried table or of the joined send_person.
        d_export = dsExprot2.Tables(0).Rows(0).Item("DATE_SEND")
        ' package = "1" selects the branches that alias the table as A and left-join send_person
        ' on PID. Those WHERE clauses prefix STATUS_AF and D_UPDATE with A. because send_person
        ' has its own STATUS_AF, which the send_* branches filter on directly.
        package = dsExprot2.Tables(0).Rows(0).Item("PERSON_USE")
        ' The lookups above use the name as passed. From here on strTable is the physical table,
        ' for example "DRUG_OPD" becomes "m_drug_opd".
        strTable = "m_" & strTable.ToLower()
        ' The person table is the one exception to the m_ prefix: "PERSON" becomes "m_person" and
        ' then "send_person", which is also the table every join below uses.
        If (strTable = "m_person") Then strTable = "send_person"


        ' Everything from the header write to the last data line sits in one Try, so any query or
        ' write failure stops the export at that point.
        Try
            ' Writes the captions on one line. For example, captions HOSPCODE, PID and SEQ give
            ' HOSPCODE|PID|SEQ.
            For Each column As DataColumn In DT.Columns
                myStreamWriter.Write(ch)
                ch = "|"
                myStreamWriter.Write(column.ColumnName)
            Next
            myStreamWriter.WriteLine()
            ' Reset so the first data field gets no leading separator.
            ch = ""

            ' Called before any Select_EXPORT_TEXT query in this method. Its result is not used
            ' here.
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ' The options are tested in the order optAll, optUpdate, optNew, so only the first
            ' checked one counts. optAll ignores the date pickers, optUpdate filters by the
            ' pickers' range, and optNew mostly takes rows with STATUS_AF = '1'. If none is
            ' checked, dsExpViewData stays an empty DataSet, Tables(0) below throws into the
            ' Catch, and the file keeps only the header.
            If optAll.Checked Then


                ' m_drug_opd ignores M_FIELD and uses a fixed column list. It produces one line
                ' per PID, SEQ, DATE_SERV, CLINIC and DIDSTD with AMOUNT summed, leaving out rows
                ' whose CHARGEITEM is 02, 05 or 10. CID comes from the joined send_person row.
                If strTable = "m_drug_opd" Then

                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", _
                                                                               " m_drug_opd A LEFT JOIN send_person B ON(A.PID = B.PID)", _
                                                                               " WHERE CHARGEITEM NOT IN('02','05','10') " & _
                                                                               "GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")

                ElseIf strTable = "m_labfu" Then

                    ' Lab rows are sent only when STATUS_AF is '1', the LAB_CODE is marked SEND43
                    ' = '1' in l_labprice, and SEQ is neither null nor empty. IFNULL turns a null
                    ' SEQ into '', so both of those cases fail the SEQ test.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' ) AND IFNULL(SEQ,'') <> '' ")

                ElseIf strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    ' The send_* tables are queried without a join. Rows with STATUS_AF '8' or '0'
                    ' are left out.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                ElseIf strTable = "m_appointment" Then
                    ' Appointments whose APTYPE starts with 'X' are skipped.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND A.STATUS_AF <> '8' ")
                ElseIf package = "1" Then
                    ' Any other table with PERSON_USE = '1' is aliased A and joined to
                    ' send_person, and its own STATUS_AF decides exclusion.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID)", " WHERE  A.STATUS_AF <> '8' ")
                Else
                    ' Remaining tables: every row except those with STATUS_AF '8'.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE STATUS_AF <> '8' ")
                End If


            ElseIf optUpdate.Checked Then
                ' In update mode, the send_* tables get a date filter only for send_person with
                ' chkPersonService checked. In every other case they take rows with FILE_ID = '1'
                ' and STATUS_AF other than '8' or '0'.
                If strTable = "send_person" Or strTable = "send_card" Or strTable = "send_home" Or strTable = "send_address" Then
                    If strTable = "send_person" Then
                        If chkPersonService.Checked Then
                            ' Selects persons whose PID occurs in one of the service-type tables
                            ' within the picker range. Each bound is built as (year - 543)
                            ' followed by MMdd: a picker value that formats as "25670115" gives
                            ' 2567 - 543 = 2024 and then 20240115. DATE_SERV, DDEATH and DATE_DIAG
                            ' are compared with these 8-digit numbers. D_UPDATE and BDATE get
                            ' "000000" and "999999" appended, so 20240115000000 to 20240115999999
                            ' spans every 14-digit value of that day.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE PID IN(SELECT PID FROM m_service WHERE (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8')  OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_fp WHERE (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_anc WHERE (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_epi WHERE (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_prenatal WHERE (D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_labor WHERE (BDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "000000 AND BDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_newborn WHERE (BDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "000000 AND BDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_women WHERE (D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_death WHERE (DDEATH >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DDEATH <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM m_chronic WHERE (DATE_DIAG >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        " AND DATE_DIAG <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        ") AND STATUS_AF <> '8') AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")

                        Else
                            ' send_person without chkPersonService falls back to the same FILE_ID
                            ' = '1' filter as the other send_* tables.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                        End If


                    Else
                        dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE FILE_ID = '1' AND (STATUS_AF <> '8' AND STATUS_AF <> '0')")
                    End If
                Else
                    ' chkNHSO limits each table to its DATE_SEND column range. Without it, most
                    ' tables also take rows whose D_UPDATE falls in the range.
                    If chkNHSO.Checked Then
                        If strTable = "m_drug_opd" Then
                            ' Same grouped drug query as in the all-rows branch, limited by the
                            ' d_export column range and excluding A.STATUS_AF '8'.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", _
                                                                                       strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      ")) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') " & _
                                                      "GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD ")
                        ElseIf strTable = "m_labfu" Then
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       ")) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''    ")
                        ElseIf strTable = "m_provider" Then
                            ' With chkNHSO, m_provider gets no date filter: every row except those
                            ' with STATUS_AF '8'.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE STATUS_AF <> '8' ")
                        ElseIf strTable = "m_appointment" Then
                            ' An appointment matches if either its d_export column or A.D_UPDATE
                            ' lies in the range. So an appointment edited within the range is sent
                            ' even when its own date is outside it.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                             " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") OR (A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              "999999)) AND A.STATUS_AF <> '8' ")
                        Else
                            If package = "1" Then
                                ' When DATE_SEND is D_UPDATE itself, the bounds get "000000" and
                                ' "999999" to cover whole days of 14-digit values. Any other date
                                ' column is compared with the plain 8-digit bounds, for example
                                ' 20240101 to 20240131.
                                If d_export <> "D_UPDATE" Then
                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   ")) AND A.STATUS_AF <> '8' ")
                                Else
                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "999999)) AND A.STATUS_AF <> '8' ")
                                End If

                            Else
                                ' Same choice for tables read without the join. The columns have
                                ' no prefix because only one table is in the query.
                                If d_export <> "D_UPDATE" Then
                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   ")) AND STATUS_AF <> '8' ")
                                Else
                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE ((D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "999999)) AND STATUS_AF <> '8' ")


                                End If

                            End If

                        End If
                    Else
                        ' Without chkNHSO, each filter is ORed with the D_UPDATE range, so a row
                        ' changed within the range is exported even if its d_export date lies
                        ' outside it.
                        If strTable = "m_drug_opd" Then
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("A.HOSPCODE,A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,A.D_UPDATE,CID", _
                                                                                       strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      ") OR (A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      "999999)) AND A.STATUS_AF <> '8' AND CHARGEITEM NOT IN('02','05','10') " & _
                                                      "GROUP BY A.PID,SEQ,DATE_SERV,CLINIC,DIDSTD")
                        ElseIf strTable = "m_labfu" Then
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", "WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      ") OR (A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                      "999999)) AND A.STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1') AND IFNULL(SEQ,'') <> ''   ")
                        ElseIf strTable = "m_appointment" Then
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                             " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") OR (A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              "999999)) AND A.STATUS_AF <> '8' ")
                        ElseIf strTable = "m_provider" Then
                            ' m_provider rows are taken if updated within the range, or if their
                            ' PROVIDER appears on an m_diagnosis_opd row with DATE_SERV inside the
                            ' same 8-digit bounds.
                            dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE (D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                                       "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       "999999) OR PROVIDER IN(SELECT PROVIDER FROM m_diagnosis_opd WHERE DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                       "   AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF <> '8'")

                        Else
                            ' A joined table whose DATE_SEND is D_UPDATE gets only the D_UPDATE
                            ' range, since an OR would repeat the same column test.
                            If package = "1" Then
                                If d_export <> "D_UPDATE" Then
                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   ") OR (A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  "999999)) AND A.STATUS_AF <> '8' ")

                                Else

                                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A LEFT JOIN send_person B ON(A.PID = B.PID) ", " WHERE ((A.D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "000000 AND A.D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "999999)) AND A.STATUS_AF <> '8' ")
                                End If

                            Else
                                dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, " WHERE ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   ") OR (D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                   "999999)) AND STATUS_AF <> '8' ")

                            End If
                        End If
                    End If
                End If

            ElseIf optNew.Checked Then
                ' New mode reads rows with STATUS_AF = '1', except appointments, which use the
                ' date range and the APTYPE rule. None of these queries joins send_person. After
                ' the select and before any data line is written, Updatem_table is called for the
                ' same table with " STATUS_AF = '4'" and " STATUS_AF = '1'". The select has
                ' already read the rows by then, so that call has to stay after it.
                If strTable = "m_drug_opd" Then

                    ' Grouped drug query without the join, so this column list has no CID.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,SUM(AMOUNT) AS AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE", _
                                                                               strTable, "WHERE STATUS_AF = '1' AND CHARGEITEM NOT IN('02','05','10') " & _
                                                                              "GROUP BY PID,SEQ,DATE_SERV,CLINIC,DIDSTD")

                ElseIf strTable = "m_labfu" Then
                    ' Alias A is given although nothing is joined. The filter matches the lab rule
                    ' of the other modes.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A", "WHERE STATUS_AF = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1')  AND IFNULL(SEQ,'') <> ''  ")


                ElseIf strTable = "m_appointment" Then
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable & " A", " WHERE SUBSTR(APTYPE,1,1) <> 'X' AND ((" & d_export & " >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              " AND " & d_export & " <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              ") OR (D_UPDATE >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                               "000000 AND D_UPDATE <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                              "999999)) AND STATUS_AF <> '8' ")
                Else
                    ' Every other table: rows with STATUS_AF = '1' only, with no date range.
                    dsExpViewData = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(str_table, strTable, "WHERE STATUS_AF = '1' ")
                End If

                'ไม่ต้องปรับ
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, " STATUS_AF = '4'", " STATUS_AF = '1'")


            End If

            ' The header table is dropped here, and DT now holds the query result. The Dispose at
            ' the end releases this table.
            DT = dsExpViewData.Tables(0)
            For Each row As DataRow In DT.Rows
                ' Fields are written in the query's column order, not matched to the captions, so
                ' M_FIELD and l_table43columns must list columns in the same order. Write(Object)
                ' writes each value's text. A DBNull field writes nothing, leaving an empty field
                ' between separators, as in A||C.
                For Each col As Object In row.ItemArray()
                    myStreamWriter.Write(ch)
                    ch = "|"
                    myStreamWriter.Write(col)
                Next
                ' Reset before WriteLine so the next line starts without a separator.
                ch = ""
                myStreamWriter.WriteLine()

            Next
        Catch ex As Exception
            ' Errors are only written to the console and the method returns normally, so the
            ' caller cannot tell a failed export from a finished one.
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try
        ' Runs after the Try whether or not the export failed, flushing buffered text to Path.
        ' Dispose after Close has no further effect on the stream.
        myStreamWriter.Close()
        myStreamWriter.Dispose()
        DT.Dispose()
    End Sub

End Class
