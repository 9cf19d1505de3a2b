' Two import routines on this form rebuild local tables from query results and show a wait cursor
' while they run. E0 empties n_506 and refills it with SEQ, year and diagnosis code from
' m_surveillance rows whose STATUS_AF is '1'. It then writes two running numbers into each row: E0
' counts rows within a year, and E1 counts rows within a year and diagnosis code. LABFU builds a
' query from SQL fragments stored in a script table, runs it through ClsBusiness2, and upserts the
' result into m_labfu by SEQ and LABTEST, keeping the newer D_UPDATE. The rows it writes carry
' FILE_ID '0', and the next run takes its start date from the newest of those rows unless the user
' picks a date range.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub E0()
        Dim rs1 As DataSet
        Dim j As Integer
        Dim T_DATE_SERV As String
        Dim tmpSEQ As String = ""
        Dim tmpC_YEAR As String = ""
        Dim tmpDIAGCODE As String = ""
        Cursor.Current = Cursors.WaitCursor

        ' n_506 is emptied first so that every run numbers its rows from scratch; rows kept from
        ' an earlier run would shift the E0 and E1 counts.
        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_506")

        'E0

        Try
            ' C_YEAR is the first four characters of DATE_SERV, so rows are grouped by the leading
            ' year of the stored date string; rows are inserted in order of service date, then
            ' SEQ.
            rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUBSTR(DATE_SERV,1,4) AS C_YEAR,DIAGCODE",
                                                       " m_surveillance B  ", " WHERE B.STATUS_AF = '1' " &
                                                       " ORDER BY DATE_SERV,SEQ")
            If rs1.Tables(0).Rows.Count > 0 Then
                For j = 0 To rs1.Tables(0).Rows.Count - 1
                    tmpSEQ = rs1.Tables(0).Rows(j).Item("SEQ")
                    tmpC_YEAR = rs1.Tables(0).Rows(j).Item("C_YEAR")
                    tmpDIAGCODE = rs1.Tables(0).Rows(j).Item("DIAGCODE")
                    Try
                        ' A failed insert shows an E003 message and the loop goes on to the next
                        ' row, so one bad row does not stop the copy.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_506(SEQ,C_YEAR,DIAGCODE)", "'" & SqlText(tmpSEQ) & "','" & SqlText(tmpC_YEAR) & "','" & SqlText(tmpDIAGCODE) & "'")
                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try

                Next
            End If
        Catch ex As Exception
            ' The numbering passes below are outside this Try, so they still run on whatever n_506
            ' holds after an E002 failure.
            MessageBox.Show("E002" & ex.ToString)
        End Try

        ' Each distinct year is handled on its own, so both counters restart at 1 for every year.
        rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR", "n_506", " GROUP BY C_YEAR ORDER BY C_YEAR ")
        If rs1.Tables(0).Rows.Count > 0 Then
            For j = 0 To rs1.Tables(0).Rows.Count - 1
                Dim I_C_YEAR As String = rs1.Tables(0).Rows(j).Item("C_YEAR")


                Dim rs12 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(I_C_YEAR) & "' ORDER BY ROWID ")
                If rs12.Tables(0).Rows.Count > 0 Then
                    For I_0 = 0 To rs12.Tables(0).Rows.Count - 1
                        Dim ROWID = rs12.Tables(0).Rows(I_0).Item("ROWID")
                        ' Concatenation binds more loosely than addition, so I_0 + 1 is computed
                        ' first and a year's rows get E0 = 1, 2, 3 and so on in ROWID order.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E0 = '" & I_0 + 1 & "'", " ROWID = '" & SqlText(ROWID) & "'")
                    Next
                End If

                ' This query returns one row per diagnosis code in the year, and rs3 then fetches
                ' every row carrying that code.
                Dim rs2 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR,DIAGCODE", "n_506", " WHERE C_YEAR = '" & SqlText(I_C_YEAR) & "' GROUP BY DIAGCODE ORDER BY ROWID ")
                If rs2.Tables(0).Rows.Count > 0 Then
                    For i = 0 To rs2.Tables(0).Rows.Count - 1
                        Dim ReportName = rs2.Tables(0).Rows(i).Item("DIAGCODE")
                        Dim rs3 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(I_C_YEAR) & "' AND DIAGCODE = '" & SqlText(ReportName) & "' ORDER BY ROWID ")
                        If rs3.Tables(0).Rows.Count > 0 Then
                            For I_0 = 0 To rs3.Tables(0).Rows.Count - 1
                                Dim ROWID = rs3.Tables(0).Rows(I_0).Item("ROWID")
                                ' For example, three rows in one year with codes A, B, A get E0 =
                                ' 1, 2, 3 and E1 = 1, 1, 2, because the counter restarts for each
                                ' code.
                                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E1 = '" & I_0 + 1 & "'", " ROWID = '" & SqlText(ROWID) & "'")
                            Next
                        End If
                    Next
                End If

            Next
        End If

        'E0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LABFU()
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer = 0

        Dim rs, rs1, rs2, rs3, rs4, rs5, rs6, rs7, rs8, rs9 As DataSet
        Dim StrSQL1, StrSQL2, StrSQL3, StrSQL4, LASTUPDATE As String
        Dim minDate As String = ""
        ' tmpUpdateTime is the default upper bound, and the query treats it as exclusive.
        Dim maxDate As String = tmpUpdateTime

        If vImport43 = "1" Then
            ' When vImport43 is "1", only LABTEST codes 01 to 04 count when looking for the latest
            ' row written by an earlier import.
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_labfu ", " WHERE IFNULL(FILE_ID,'') = '0' AND (LABTEST = '01' OR LABTEST = '02' OR LABTEST = '03' OR LABTEST = '04') ORDER BY D_UPDATE DESC LIMIT 1 ")
        Else
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_labfu ", " WHERE IFNULL(FILE_ID,'') = '0'  ORDER BY D_UPDATE DESC LIMIT 1 ")
        End If

        If rs.Tables(0).Rows.Count > 0 Then
            ' The newest D_UPDATE is cut to its date part and its time is reset, so the import
            ' restarts at the beginning of that day. For example, 20230315142233 becomes
            ' 20230315000000.
            minDate = rs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' An empty m_labfu match means no earlier import, so the lower bound admits every
            ' date; when vImport43 is "2", l_labprice is also emptied.
            minDate = "00000000000000"
            If vImport43 = "2" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_labprice")
            End If
        End If

        Dim StrField As String = ""
        Dim StrFrom As String = ""
        Dim StrWhere As String = ""
        Dim StrWhere3 As String = ""
        Dim LastDATE As String = ""

        If vImport43 = "1" Then
            ' The stored row supplies the field list, the FROM clause, the WHERE clause, a
            ' trailing clause and the column expression used for the date range. SQl3 and SQl4
            ' become empty text when they are null.
            rs6 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'LABFU1' ")
        Else
            rs6 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'LABFU1' ")
        End If

        If rs6.Tables(0).Rows.Count > 0 Then
            StrField = rs6.Tables(0).Rows(0).Item("SQL1")
            StrFrom = rs6.Tables(0).Rows(0).Item("SQl2")
            StrWhere = rs6.Tables(0).Rows(0).Item("SQl3")
            StrWhere3 = rs6.Tables(0).Rows(0).Item("SQl4")
            LastDATE = rs6.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then 'เลือกวันที่
            Dim MY3 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
            ' The year from the picker has 543 subtracted and the time part is set to its lowest
            ' value. For example, a picked 2566-03-15 gives 20230315000000.
            minDate = MY3.ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Dim MY4 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
            ' The upper bound ends in 999999, which takes in the whole of the last picked day
            ' under the exclusive comparison below.
            maxDate = MY4.ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The date expression from the script table is compared as text against the two
        ' 14-character bounds, and StrWhere3 is appended after the range test.
        rs = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & StrField & " FROM " & StrFrom & " WHERE " & StrWhere & " AND ((" & LastDATE & ") >= '" & minDate & "' AND (" & LastDATE & ") < '" & maxDate & "') " & StrWhere3 & "  ")
        If rs.Tables(0).Rows.Count > 0 Then
            For j = 0 To rs.Tables(0).Rows.Count - 1
                Dim SEQ = rs.Tables(0).Rows(j).Item("SEQ")
                Dim LABTEST = rs.Tables(0).Rows(j).Item("LABTEST")
                Dim D_UPDATE = rs.Tables(0).Rows(j).Item("D_UPDATE")
                ' SEQ and LABTEST together identify an existing m_labfu row.
                rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_labfu", " WHERE SEQ = '" & SqlText(SEQ) & "' AND LABTEST = '" & SqlText(LABTEST) & "' ")
                If rs1.Tables(0).Rows.Count > 0 Then
                    ' An existing row is replaced only when the incoming D_UPDATE is greater;
                    ' otherwise the source row is skipped.
                    If rs1.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & SqlText(SEQ) & "' AND LABTEST = '" & SqlText(LABTEST) & "' ")
                        ' The row is deleted and then inserted again instead of updated. HOSPCODE
                        ' and USER_REC come from vHcode and vUSERID, and STATUS_AF is '2'. The
                        ' three prices are set to zero and FILE_ID is '0', which makes the row
                        ' count for the next run's start date.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,USER_REC,STATUS_AF,PRICE,COST,PAYPRICE,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(rs.Tables(0).Rows(j).Item("PID")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("SEQ")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("DATE_SERV")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("LABTEST")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("LABRESULT")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("LAB_CODE")) & "'," &
                                                                                      "'" & SqlText(rs.Tables(0).Rows(j).Item("D_UPDATE")) & "'," &
                                                                                      "'" & SqlText(vUSERID) & "'," &
                                                                                      "'2'," &
                                                                                      "'0.00'," &
                                                                                      "'0.00'," &
                                                                                      "'0.00'," &
                                                                                      "'0' " &
                                                                                      "")
                    End If
                Else
                    ' Rows with no match are inserted with the same fixed values as the
                    ' replacement branch.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,USER_REC,STATUS_AF,PRICE,COST,PAYPRICE,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(rs.Tables(0).Rows(j).Item("PID")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("SEQ")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("DATE_SERV")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("LABTEST")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("LABRESULT")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("LAB_CODE")) & "'," &
                                                                              "'" & SqlText(rs.Tables(0).Rows(j).Item("D_UPDATE")) & "'," &
                                                                              "'" & SqlText(vUSERID) & "'," &
                                                                              "'2'," &
                                                                              "'0.00'," &
                                                                              "'0.00'," &
                                                                              "'0.00'," &
                                                                              "'0' " &
                                                                              "")
                End If

                ' The counter goes up for every source row, including rows skipped because the
                ' stored copy is not older.
                i += 1

                Label8.Text = "นำเข้าได้ " & i & " รายการ"
                Label8.Refresh()
                ' The percentage is rounded by CInt. For example, row 3 of 8 gives 37.5, which
                ' becomes 38.
                ProgressBar1.Value = CInt((j + 1) * 100 / rs.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
