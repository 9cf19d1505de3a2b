' Runs a data-quality check over the m_ tables ticked in ListView1, then reports per-table and
' overall pass rates in ListView3, two text boxes and two charts. The click handler does two
' passes over the ticked tables. The first pass records row totals through CheckAmount, and in the
' first mode also writes them to r_check43. The second pass runs the per-table check routines and
' recounts failures, which CheckNotPass breaks down by configured error code. CheckAmount reports
' through the shared fields tmpAmount and tmpAmountNo, so each caller reads them straight after
' the call. CheckExpire and CheckLicense delete sent rows dated past the expiry found for vHcode.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ModFunction
Imports FenvaTro.ClsLicense
Imports System.Data.SqlClient
Imports System.Globalization
Imports MySql.Data.MySqlClient
Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    Private Sub cmdCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Cursor.Current = Cursors.WaitCursor
        ' Rebuilds the server date with 543 subtracted from its four-digit year. For example
        ' "25670315142530" gives tmpNow "20240315", and tmpNow2 (next) gives "20240315142530".
        ' Substring(4, 10) needs the server value to be at least 14 characters long.
        tmpNow = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & _
                 Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        tmpNow2 = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & _
                  Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)



        Dim tmpLastDate As String = ""
        If RadioButton2.Checked = True Then  '1 Week
            ' Parses tmpNow, then round-trips it through a dd/MM/yyyy string and CDate. CDate
            ' reads that string with the current culture, so the result depends on the machine's
            ' date settings.
            Dim tmpD As Date = DateTime.ParseExact(tmpNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim tmpD2 As Date = CDate(tmpD.ToString("dd/MM/yyyy"))
            ' Example: tmpNow "20240315" gives tmpLastDate "20240308".
            tmpLastDate = tmpD2.AddDays(-7).ToString("yyyyMMdd")
        ElseIf RadioButton3.Checked = True Then '1 Mounth
            Dim tmpD As Date = DateTime.ParseExact(tmpNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim tmpD2 As Date = CDate(tmpD.ToString("dd/MM/yyyy"))
            ' AddMonths clamps to the end of the month, so "20240331" gives "20240229".
            tmpLastDate = tmpD2.AddMonths(-1).ToString("yyyyMMdd")
        ElseIf RadioButton4.Checked = True Then '1 Mounth
            ' RadioButton4 computes exactly the same one-month cutoff as RadioButton3.
            Dim tmpD As Date = DateTime.ParseExact(tmpNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim tmpD2 As Date = CDate(tmpD.ToString("dd/MM/yyyy"))
            tmpLastDate = tmpD2.AddMonths(-1).ToString("yyyyMMdd")
        ElseIf RadioButton5.Checked = True Then
            '1 Year
            Dim tmpD As Date = DateTime.ParseExact(tmpNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim tmpD2 As Date = CDate(tmpD.ToString("dd/MM/yyyy"))
            tmpLastDate = tmpD2.AddYears(-1).ToString("yyyyMMdd")
        End If

         ' Builds a filter on the first eight characters (yyyyMMdd) of A.D_UPDATE. RadioButton1
         ' applies no filter, and RadioButton6 uses an inclusive range from the two pickers, each
         ' with 543 taken off its year.
         If RadioButton1.Checked = True Then
            tmpSQL2 = ""
         ElseIf RadioButton2.Checked = True Then  '1 Week
            tmpSQL2 = " AND SUBSTR(A.D_UPDATE,1,8) >= '" & tmpLastDate & "' "
        ElseIf RadioButton3.Checked = True Then '1 Mounth
            tmpSQL2 = " AND SUBSTR(A.D_UPDATE,1,8) >= '" & tmpLastDate & "' "
        ElseIf RadioButton4.Checked = True Then '1 Mounth
            tmpSQL2 = " AND SUBSTR(A.D_UPDATE,1,8) >= '" & tmpLastDate & "' "
        ElseIf RadioButton5.Checked = True Then
            '1 Year
            tmpSQL2 = " AND SUBSTR(A.D_UPDATE,1,8) >= '" & tmpLastDate & "' "
        ElseIf RadioButton6.Checked = True Then
            '2 DateTimePicker
            tmpSQL2 = " AND (SUBSTR(A.D_UPDATE,1,8) >= '" & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
            DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            "' AND SUBSTR(A.D_UPDATE,1,8) <= '" & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
            DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        End If

        ' At least one check mode must be chosen. CheckAmount and CheckNotPass leave their DataSet
        ' as Nothing when none is ticked.
        If optChk1.Checked = False And optChk2.Checked = False And optChk3.Checked = False Then
            MessageBox.Show("กรุณาเลือกเงื่อนไขที่กำหนดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Label3.Text = ""
        ListView3.Items.Clear()
        ListView2.Items.Clear()
        ListView3.Refresh()
        'Chart
        Chart2.Series("Series1").Points.Clear()
        ' Chart2 starts at 100% pass and 0% fail until the loop below replaces it.
        Chart2.Series("Series1").Points.AddXY("ผ่าน", 100.0)
        Chart2.Series("Series1").Points.AddXY("ไม่ผ่าน", 0.0)
        'Chart
        If optChk1.Checked = True Then
            ' In the first mode the report tables are emptied, so the inserts below hold only this
            ' run's results.
            Lc_BusinessEntity.Turncate_table("r_check43")
            Lc_BusinessEntity.Turncate_table("r_check43_error")
        End If

        ' Removes placeholder rows and normalises lab results before counting. Any database error
        ' here is swallowed, and the check carries on.
        Try
            Lc_BusinessEntity.Delete_table(" m_chronic ", " WHERE PID = ''")
            Lc_BusinessEntity.Delete_table(" m_specialpp ", " WHERE CODE_ID LIKE '%99999%'")

            Lc_BusinessEntity.Delete_table(" m_diagnosis_opd ", " WHERE CODE_ID LIKE '%99999%'")
            Lc_BusinessEntity.Delete_table(" m_community_service ", " WHERE CODE_ID LIKE '%99999%'")


            ' Strips thousands separators, formats the result to two decimals, then strips
            ' separators again. For example "1,234.5" becomes "1234.50". This applies only to rows
            ' whose STATUS_AF is not '1'.
            Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT = REPLACE(FORMAT(REPLACE(LABRESULT,',',''),2),',','') ", " STATUS_AF <> '1'  ")
            ' For lab tests flagged SEND43 = '1' in l_labprice, text results are mapped to
            ' numbers: Negative becomes 0.00, Trace becomes 1.00 and Positive becomes 2.00.
            Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT = 0.00 ", " LABRESULT LIKE 'Negative%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")
            Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT = 1.00 ", " LABRESULT LIKE 'Trace%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")
            Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT = 2.00 ", " LABRESULT LIKE 'Positive%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )   ")

        Catch ex As Exception
        End Try

        ' First pass: records each ticked table's counts before any per-table check routines run.
        For Each i As ListViewItem In ListView1.Items
            If i.Checked = True Then
                tmpFile = i.SubItems(0).Text
                ' Sets the shared tmpAmount and tmpAmountNo, which the following lines read.
                CheckAmount(tmpFile.ToLower)
                Dim itm As New ListViewItem
                itm.UseItemStyleForSubItems = False
                itm.Text = tmpFile
                itm.SubItems.Add(tmpAmount)
                itm.SubItems.Add(tmpAmountNo)
                ListView3.Items.Add(itm)

                If optChk1.Checked = True Then
                    ' Written only in the first mode, stamped with the full timestamp tmpNow2.
                    Lc_BusinessEntity.Insertm_table("r_check43 (HOSPCODE,FILES43,AMOUNT,ERROR,D_UPDATE)", _
                                                    "'" & vHcode & "','" & tmpFile.ToLower & "','" & tmpAmount & _
                                                    "','" & tmpAmountNo & "','" & tmpNow2 & "'")
                End If


            End If
        Next

        ' Totals the first-pass row counts. The sum is added onto the current tmpAmountAll, which
        ' is not reset in this method.
        For i = 0 To ListView3.Items.Count - 1
            tmpAmountAll = tmpAmountAll + CInt(ListView3.Items(i).SubItems(1).Text)
        Next
        TextBox1.Text = tmpAmountAll
        ' ListView3 is cleared so the second pass can refill it with post-check counts.
        ListView3.Items.Clear()
        'Chart
        Chart1.Series("Series1").Points.Clear()

        ' Second pass: runs the check sequence for each ticked table and plots its result.
        For Each i As ListViewItem In ListView1.Items
            If i.Checked = True Then
                tmpFileCheck = i.SubItems(0).Text
                If tmpFileCheck = "SERVICE" Then
                    ' For SERVICE, each visit with an empty PDX that has diagnosis rows gets its
                    ' PDX filled from the DIAGTYPE '1' diagnosis with the same HOSPCODE, PID and
                    ' SEQ.
                    Dim Row1 As DataSet = Lc_Business.SELECT_TABLE("A.SEQ", " m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ) ", " WHERE  IFNULL(A.PDX,'') = ''  ")
                    If Row1.Tables(0).Rows.Count > 0 Then
                        For s = 0 To Row1.Tables(0).Rows.Count - 1
                            Dim tmpSEQ As String = Row1.Tables(0).Rows(s)("SEQ")
                            Lc_BusinessEntity.Updatem_table("m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ)", " A.PDX = B.DIAGCODE ", " A.SEQ = '" & MySqlHelper.EscapeString(tmpSEQ) & "' AND B.DIAGTYPE = '1' ")
                        Next
                    End If

                End If

                If tmpFileCheck = "LABFU" Then
                    LabFUdata()
                End If
                ' CheckAmount is called after the routines before it, so tmpAmount and tmpAmountNo
                ' below reflect this table at this point in the sequence.
                UpdateStatus(tmpFileCheck.ToLower)
                CheckData(tmpFileCheck.ToLower)
                ProcedDup()
                CheckAmount(tmpFileCheck.ToLower)
                CheckNotPass(tmpFileCheck.ToLower)
                UpdateStatus2(tmpFileCheck.ToLower)
                updateCODE_ID(tmpFileCheck.ToLower)

                Dim itm As New ListViewItem
                itm.UseItemStyleForSubItems = False
                itm.Text = tmpFileCheck
                itm.SubItems.Add(tmpAmount.ToString("#,##0"))
                itm.SubItems.Add(tmpAmountNo.ToString("#,##0"))
                ' Failures accumulate across tables for the overall figure. This total is not
                ' reset in this method either.
                tmpAmountNoSum = tmpAmountNoSum + tmpAmountNo
                TextBox2.Text = tmpAmountNoSum
                ListView3.Items.Add(itm)
                ListView3.Refresh()
                'Chart

                If tmpAmount <> 0 Then
                    If tmpAmountNo > 0 Then
                        Chart1.Series("Series1").Points.AddXY(tmpFileCheck, ((((tmpAmount) - tmpAmountNo) * 100) / tmpAmount).ToString("0.00"))
                    ElseIf tmpAmountNo = 0 Then
                        Chart1.Series("Series1").Points.AddXY(tmpFileCheck, 100.0)
                    End If
                Else
                    Chart1.Series("Series1").Points.AddXY(tmpFileCheck, 0.0)
                End If

                ' Chart2 is redrawn on every iteration from the first-pass total and the running
                ' failure sum. For example 1000 and 40 give 96.00 and 4.00.
                Chart2.Series("Series1").Points.Clear()
                Chart2.Series("Series1").Points.AddXY("ผ่าน", ((((tmpAmountAll) - tmpAmountNoSum) * 100) / tmpAmountAll).ToString("0.00"))
                Chart2.Series("Series1").Points.AddXY("ไม่ผ่าน", ((tmpAmountNoSum * 100) / tmpAmountAll).ToString("0.00"))
                'Chart
            End If
        Next

        ' Stamps rows 2 and 3 of l_mypcu_send with the time of this check.
        Lc_BusinessEntity.Updatem_table("l_mypcu_send", "D_UPDATE = '" & tmpNow2 & "'", "ROWID IN('2','3') ")

        ' When vAutoSend is "1" the completion message is skipped, so the handler finishes without
        ' user input.
        If vAutoSend <> "1" Then MessageBox.Show("ตรวจสอบข้อมูลเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub CheckExpire()
        ' Sets vProgramExp for this hospital code before any deletes use it.
        Call CheckLicense(vHcode)
        If strForTest = "0" Then
            ' Each l_table43 row names a table suffix and the column holding its send date.
            Dim Row As DataSet = Lc_Business.SELECT_TABLE("M_TABLE,DATE_SEND,PERSON_USE", "l_table43", " ORDER BY M_TABLE")
            Dim tmpGetDate As String = ""
            If Row.Tables(0).Rows.Count > 0 Then
                For i = 0 To Row.Tables(0).Rows.Count - 1
                    Dim tmpFile As Object = "m_" & Row.Tables(0).Rows(i)("M_TABLE")
                    tmpGetDate = Row.Tables(0).Rows(i)("DATE_SEND")
                    ' D_UPDATE holds a 14-digit timestamp, so the yyyyMMdd expiry gets "000000"
                    ' appended. For example 20241231 becomes 20241231000000. Other date columns
                    ' are compared against the bare value. Only rows with STATUS_AF = '1' are
                    ' deleted.
                    If tmpGetDate <> "D_UPDATE" Then
                        Lc_BusinessEntity.Delete_table(CStr(tmpFile), " WHERE " & QuoteIdentifier(tmpGetDate) & " > " + vProgramExp + " AND STATUS_AF = '1' ")
                    Else
                        Lc_BusinessEntity.Delete_table(CStr(tmpFile), " WHERE " & QuoteIdentifier(tmpGetDate) & " > " & vProgramExp & "000000 AND STATUS_AF = '1'")
                    End If
                Next
            End If
        End If
    End Sub
    Private Shared Function QuoteIdentifier(ByVal name As String) As String
        ' Wraps a name in backticks for MySQL and doubles any backtick inside it. For example a`b
        ' becomes `a``b`.
        Return "`" & name.Replace("`", "``") & "`"
    End Function
    Private Sub CheckLicense(ByVal strHcode As String)
        ' Cleared first, so a code found in none of the lists leaves vProgramExp empty.
        vProgramExp = ""
        ' The lists are tried in order, and the first one containing the code supplies the expiry.
        ' A code listed twice takes the earlier list's date.
        If Array.IndexOf(strHospRegis, strHcode) <> -1 Then
            vProgramExp = strDateExpire
        ElseIf Array.IndexOf(strHospRegis1, strHcode) <> -1 Then
            vProgramExp = strDateExpire1
        ElseIf Array.IndexOf(strHospRegis2, strHcode) <> -1 Then
            vProgramExp = strDateExpire2
        ElseIf Array.IndexOf(strHospRegis3, strHcode) <> -1 Then
            vProgramExp = strDateExpire3
        ElseIf Array.IndexOf(strHospRegis4, strHcode) <> -1 Then
            vProgramExp = strDateExpire4
        ElseIf Array.IndexOf(strHospRegis5, strHcode) <> -1 Then
            vProgramExp = strDateExpire5
        ElseIf Array.IndexOf(strHospRegis6, strHcode) <> -1 Then
            vProgramExp = strDateExpire6
        ElseIf Array.IndexOf(strHospRegis7, strHcode) <> -1 Then
            vProgramExp = strDateExpire7
        ElseIf Array.IndexOf(strHospRegis8, strHcode) <> -1 Then
            vProgramExp = strDateExpire8
        ElseIf Array.IndexOf(strHospRegis9, strHcode) <> -1 Then
            vProgramExp = strDateExpire9
        ElseIf Array.IndexOf(strHospRegis10, strHcode) <> -1 Then
            vProgramExp = strDateExpire10
        ElseIf Array.IndexOf(strHospRegis11, strHcode) <> -1 Then
            vProgramExp = strDateExpire11
        ElseIf Array.IndexOf(strHospRegis12, strHcode) <> -1 Then
            vProgramExp = strDateExpire12
        ElseIf Array.IndexOf(strHospRegis13, strHcode) <> -1 Then
            vProgramExp = strDateExpire13
        End If
    End Sub
    Private Sub CheckAmount(ByVal strTable As String)
        strTable = "m_" & strTable.ToLower
        Dim Row1 As DataSet = Nothing
        If optChk1.Checked = True Then
            ' In every mode, rows with STATUS_AF '8' are excluded and N_COUNT counts status '0'.
            ' C_COUNT counts all remaining rows in the first mode, status '2' rows in the second,
            ' and status '0' rows in the third, so there the two counts are equal.
            Row1 = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0 END) AS N_COUNT", strTable, " WHERE STATUS_AF <> '8' ")
        ElseIf optChk2.Checked = True Then
            Row1 = Lc_Business.SELECT_TABLE("SUM(CASE WHEN STATUS_AF = '2' THEN 1 ELSE 0 END) AS C_COUNT,SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0 END) AS N_COUNT", strTable, " WHERE STATUS_AF <> '8' ")
        ElseIf optChk3.Checked = True Then
            Row1 = Lc_Business.SELECT_TABLE("SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0 END) AS C_COUNT,SUM(CASE WHEN STATUS_AF = '0' THEN 1 ELSE 0 END) AS N_COUNT", strTable, " WHERE STATUS_AF <> '8' ")
        End If
        Try
            If Row1.Tables(0).Rows.Count > 0 Then
                ' SUM returns NULL over an empty table, which is read as 0 here.
                If Not IsDBNull(Row1.Tables(0).Rows(0)("C_COUNT")) Then
                    ' The count is formatted with thousands separators before it is stored.
                    tmpAmount = CInt(Row1.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
                Else
                    tmpAmount = 0
                End If
                If Not IsDBNull(Row1.Tables(0).Rows(0)("N_COUNT")) Then
                    tmpAmountNo = CInt(Row1.Tables(0).Rows(0)("N_COUNT")).ToString("#,##0")
                Else
                    tmpAmountNo = 0
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(strTable)
        End Try
    End Sub

    Private Sub CheckNotPass(ByVal strTable As String)
        strTable = strTable.ToLower
        Dim tmpCheck As String = ""
        Dim tmpAmountCheck As String = ""
        Dim Row2 As DataSet = Nothing
        ' l_configcheck lists the error codes to count for this table.
        Dim Row As DataSet = Lc_Business.SELECT_TABLE("ERROR_CODE", "l_configcheck", " WHERE M_TABLE = '" & strTable & "' ")
        If Row.Tables(0).Rows.Count > 0 Then
            For i = 0 To Row.Tables(0).Rows.Count - 1
                tmpCheck = Row.Tables(0).Rows(i)("ERROR_CODE")
                Dim tmpCheckSql As String = MySqlHelper.EscapeString(tmpCheck)
                If optChk1.Checked = True Then
                    ' A row fails a code when CODE_ID contains that code anywhere. For example
                    ' "105;203" matches "203", and a shorter code also matches rows holding a
                    ' longer code that contains it. The row scope follows the mode: all rows
                    ' except '8', status '2' or '0', or status '0' only.
                    Row2 = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,SUM(CASE WHEN CODE_ID LIKE  '%" & tmpCheckSql & "%'  THEN 1 ELSE 0  END) AS N_COUNT", "m_" & strTable, " WHERE STATUS_AF <> '8'  ")
                ElseIf optChk2.Checked = True Then
                    Row2 = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,SUM(CASE WHEN  CODE_ID LIKE  '%" & tmpCheckSql & "%'  THEN 1 ELSE 0  END) AS N_COUNT", "m_" & strTable, " WHERE (STATUS_AF = '2' OR STATUS_AF = '0') ")
                ElseIf optChk3.Checked = True Then
                    Row2 = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT,SUM(CASE WHEN  CODE_ID LIKE  '%" & tmpCheckSql & "%'  THEN 1 ELSE 0  END) AS N_COUNT", "m_" & strTable, " WHERE STATUS_AF = '0' ")
                End If
                If Row2.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(Row2.Tables(0).Rows(0)("N_COUNT")) Then
                        tmpAmountCheck = Row2.Tables(0).Rows(0)("N_COUNT").ToString
                    Else
                        tmpAmountCheck = "0"
                    End If
                    ' Stores the scoped total and the per-code failure count back on the same
                    ' l_configcheck row, matched by the escaped code.
                    Lc_BusinessEntity.Updatem_table("l_configcheck", " AMOUNTALL = '" & Row2.Tables(0).Rows(0)("C_COUNT").ToString & "', AMOUNT = '" & tmpAmountCheck & "'", " m_TABLE = '" & strTable & "' AND ERROR_CODE = '" & tmpCheckSql & "'")
                    ' Per-code error rows go to r_check43_error only in the first mode and only
                    ' when the count is non-zero.
                    If optChk1.Checked = True And tmpAmountCheck <> "0" Then
                        Lc_BusinessEntity.Insertm_table("r_check43_error (HOSPCODE,FILES43,ERROR_CODE,AMOUNT,D_UPDATE)", _
                                                    "'" & vHcode & "','" & strTable & "','" & tmpCheckSql & "','" & tmpAmountCheck & "','" & tmpNow2 & "'")
                    End If

                End If
            Next
        End If
    End Sub

End Class
