' Marks rows in the m_-prefixed data tables that fail validation, then shows per-error counts for
' a chosen table. Each check updates rows whose STATUS_AF is '3' or '0', setting it to '0' and
' appending a comma-prefixed error code to CODE_ID. Form-level state (tmpHaveDATA, tmpHaveFIELD,
' tmpHaveFIELD2, tmpHaveFIELD2_1, tmpHaveFIELD2_2, tmpP_EXT, tmpSQL2) narrows each check and must
' be set before the check runs. updateCODE_ID strips the leading comma afterwards, so it belongs
' after the last check on a table. Selecting a table in ListView3 fills ListView2 with the errors
' found, and double-clicking an error opens frmDataError for it.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Math

Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flags rows whose strFIELD value has no match in pField among pTable rows with STATUS '1'.
    ''' The flags pick one of six WHERE forms. tmpHaveDATA = "1" also skips rows where strFIELD is
    ''' null or empty. When tmpHaveFIELD is "1", tmpHaveFIELD2_1 = "1" requires the tmpHaveFIELD2
    ''' column to be non-empty; otherwise its value must be in the list text tmpHaveFIELD2_2.
    ''' tmpP_EXT and tmpSQL2 are appended verbatim to every WHERE.
    ''' </summary>
    Private Sub CheckProcess(ByVal strTable As String, ByVal strFIELD As String, ByVal pTable As String, ByVal pField As String, ByVal strError As String)
        'Table,FIELD,PID_Table,PID_FIELD,ERROR

        strTable = "m_" & strTable.ToLower
        ' The leading comma lets CODE_ID hold a list such as ",E1,E2". The SET removes any
        ' existing copy before appending, so rerunning a check does not repeat a code: with
        ' CODE_ID ",E1,E2" and error E2, REPLACE gives ",E1" and CONCAT gives ",E1,E2" again.
        strError = "," & strError

        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")

            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")

            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")
            End If

        Else
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")

            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")

            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & "" & tmpSQL2 & "")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Flags rows of strTable that have no partner in strTable2. strFIELD is the whole join
    ''' condition placed inside ON(...), and a LEFT JOIN row with a null B.ROWID means no row of B
    ''' matched. strFIELD2 is a column of A, used only in the tmpHaveDATA = "1" forms to skip rows
    ''' where it is null or empty. The tmpHaveFIELD and tmpHaveFIELD2_1 branches mirror
    ''' CheckProcess, with the SET qualified by A. because both tables are in scope.
    ''' </summary>
    Private Sub CheckRelate(ByVal strTable As String, ByVal strTable2 As String, ByVal strFIELD As String, ByVal strFIELD2 As String, ByVal strWhere As String, ByVal strError As String)

        strTable = "m_" & strTable.ToLower
        strTable2 = "m_" & strTable2.ToLower
        strError = "," & strError

        ' An empty strWhere adds nothing; otherwise it is prefixed with AND, so callers pass a
        ' bare condition.
        If Not strWhere = "" Then
            strWhere = " AND " & strWhere
        End If

        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")

            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")

            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")
            End If

        Else
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> ''  AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")

            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> '' AND IFNULL(A." & tmpHaveFIELD2 & ",'') <> '' AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")

            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> '' AND IFNULL(A." & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & "" & tmpSQL2 & "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hands a complete caller-built statement, together with the shared tmpSQL2, to UpdateSQL2
    ''' unchanged.
    ''' </summary>
    Private Sub CheckSQL(ByVal strSQL As String)
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL2(strSQL, tmpSQL2)
    End Sub

    ''' <summary>
    ''' Flags duplicate rows, where tmpP_EXT is the comma-separated list of key columns. In each
    ''' group of more than one row (ignoring STATUS_AF '8'), the row with the lowest ROWID is kept
    ''' and every other row gets strError. For m_epi, only vaccine types with DUP = '1' in
    ''' l_vaccinetype are grouped here, and CheckDuplicationEpi then runs its own fixed-key pass.
    ''' </summary>
    Private Sub CheckDuplication(ByVal strTable As String, ByVal strError As String)
        'Table,,ERROR  Remove Duplicate

        Dim DtAddr As DataSet
        Dim tmpROWID As String

        strTable = "m_" & strTable.ToLower
        strError = "," & strError

        If strTable = "m_epi" Then
            ' ROWID+0 makes MySQL compare ROWID numerically, so between ROWIDs '9' and '10' the
            ' kept row is 9, where text order would pick '10'.
            DtAddr = ClsBusiness.Lc_Business.SELECT_TABLE(tmpP_EXT & ",MIN(ROWID+0) ROWID, COUNT(*)", strTable, " WHERE STATUS_AF <> '8' AND VACCINETYPE IN(SELECT VACCINE_CODE FROM l_vaccinetype WHERE DUP = '1') GROUP BY " & tmpP_EXT & " HAVING COUNT(*) > 1 ")

            CheckDuplicationEpi()
        Else
            DtAddr = ClsBusiness.Lc_Business.SELECT_TABLE(tmpP_EXT & ",MIN(ROWID+0) ROWID, COUNT(*)", strTable, " WHERE STATUS_AF <> '8' GROUP BY " & tmpP_EXT & " HAVING COUNT(*) > 1 ")
        End If

        If DtAddr.Tables(0).Rows.Count > 0 Then
            For iRow As Integer = 0 To DtAddr.Tables(0).Rows.Count - 1 Step 1
                tmpROWID = DtAddr.Tables(0).Rows(iRow)("ROWID").ToString

                Dim DtAddr2 As DataSet
                Dim tmpField As String
                ' Reads the kept row's key columns joined into one string, so the update can match
                ' the rest of the group by the same CONCAT.
                DtAddr2 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(" & tmpP_EXT & ") AS C_FIELDS ", strTable, " WHERE ROWID = '" & tmpROWID & "' ")
                ' Doubling backslashes and single quotes keeps the value a valid MySQL string
                ' literal when it is embedded below; for example, O'Neil becomes O''Neil.
                tmpField = DtAddr2.Tables(0).Rows(0)("C_FIELDS").ToString.Replace("\", "\\").Replace("'", "''")


                ' ROWID <> tmpROWID leaves the kept row unflagged, and only rows with STATUS_AF
                ' '3' or '0' change.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND CONCAT(" & tmpP_EXT & ") = '" & tmpField & "' AND ROWID <> " & tmpROWID & "" & tmpSQL2 & "")

            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs the same duplicate pass as CheckDuplication with the key fixed to PID, VACCINETYPE and
    ''' DATE_SERV, error EP99999, and no vaccine-type filter. Any m_epi row that repeats another on
    ''' those three columns is flagged, except the lowest-ROWID row.
    ''' </summary>
    Private Sub CheckDuplicationEpi()
        Dim strError As String 'EP99999
        Dim DtAddr As DataSet
        Dim tmpROWID As String

        strError = ",EP99999"
        DtAddr = ClsBusiness.Lc_Business.SELECT_TABLE("PID,VACCINETYPE,DATE_SERV,MIN(ROWID+0) ROWID, COUNT(*)", "m_epi", " WHERE STATUS_AF <> '8' GROUP BY PID,VACCINETYPE,DATE_SERV HAVING COUNT(*) > 1 ")


        If DtAddr.Tables(0).Rows.Count > 0 Then
            For iRow As Integer = 0 To DtAddr.Tables(0).Rows.Count - 1 Step 1
                tmpROWID = DtAddr.Tables(0).Rows(iRow)("ROWID").ToString

                Dim DtAddr2 As DataSet
                Dim tmpField As String
                DtAddr2 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(PID,VACCINETYPE,DATE_SERV) AS C_FIELDS ", "m_epi", " WHERE ROWID = '" & tmpROWID & "' ")
                tmpField = DtAddr2.Tables(0).Rows(0)("C_FIELDS").ToString.Replace("\", "\\").Replace("'", "''")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_epi" & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND CONCAT(PID,VACCINETYPE,DATE_SERV) = '" & tmpField & "' AND ROWID <> " & tmpROWID & "" & tmpSQL2 & "")

            Next
        End If

    End Sub

    ''' <summary>
    ''' Drops the first character of CODE_ID on flagged rows, turning ",E1,E2" into "E1,E2". It must
    ''' run once, after all checks on the table. A second run would cut a real character. A check
    ''' run afterwards could append a code that is already at the front, because its REPLACE looks
    ''' only for the comma-prefixed form.
    ''' </summary>
    Private Sub updateCODE_ID(ByVal strTable As String)
        strTable = "m_" & strTable.ToLower

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", " CODE_ID = SUBSTRING(CODE_ID,2)", " STATUS_AF = '0' " & tmpSQL2 & "")

    End Sub

    Private Sub ListView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView3.Click
        ListView3Action()
    End Sub

    ''' <summary>
    ''' When several items are selected the last one wins, since each pass overwrites tmpFileName;
    ''' with no selection the previous table stays current.
    ''' </summary>
    Private Sub ListView3Action()
        Dim tmpCNT As String = ""

        For index As Integer = 0 To ListView3.SelectedItems.Count - 1 Step 1
            With ListView3.SelectedItems(index)
                tmpFileName = .SubItems(0).Text
            End With
        Next

        Label3.Text = tmpFileName

        ' ShowDataError only adds items, so the list is cleared first.
        ListView2.Items.Clear()
        ShowDataError()

    End Sub

    ''' <summary>
    ''' Lists the stored per-error totals from l_configcheck for the current table, largest first;
    ''' AMOUNT+0 sorts numerically, so 100 ranks above 20. An empty result clears ListView2 instead
    ''' of leaving the previous table's rows.
    ''' </summary>
    Private Sub ShowNotPass()
        Dim DtAddr As DataSet
        DtAddr = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_configcheck", " WHERE M_TABLE = '" & tmpFileName & "' AND AMOUNT <> '0' ORDER BY AMOUNT+0 DESC ")

        If DtAddr.Tables(0).Rows.Count > 0 Then
            DisplayData2(DtAddr)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 with code, formatted amount, description and remark. A null AMOUNT shows as
    ''' 0 and null text columns as empty; AMOUNT 1234 displays as 1,234.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim lvItem As ListViewItem
        Dim ErrorMSG As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                If dr("ERROR_CODE") <> "" Then
                    lvItem = ListView2.Items.Add(dr("ERROR_CODE"))

                Else
                    lvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("AMOUNT")) Then
                    lvItem.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                Else
                    lvItem.SubItems.Add("0")
                End If


                If Not IsDBNull(dr("ERROR_DESC")) Then
                    lvItem.SubItems.Add(dr("ERROR_DESC"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("ERROR_REMARK")) Then
                    lvItem.SubItems.Add(dr("ERROR_REMARK"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Even-indexed rows (0, 2, 4 and so on) get a MintCream background, giving
                ' alternate shading.
                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream

            Next
            ListView2.EndUpdate()


        Catch ex As Exception
            ' Any failure while filling is shown in a message box and not passed on to the caller.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Passes the chosen error code and current table to frmDataError through ModVariable. With
    ''' several selections the last one's code is used, and with none ckErrorCode keeps its earlier
    ''' value. iFileID is cleared before the dialog opens.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick

        For index As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(index)
                ModVariable.ckErrorCode = .SubItems(0).Text
            End With

        Next

        ModVariable.ckFile = tmpFileName
        ModVariable.iFileID = ""

        Dim frm As frmDataError = New frmDataError
        ' ShowDialog blocks until the error form closes.
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' All three option buttons refresh through the same ShowDataCheck call.
    ''' </summary>
    Private Sub optChk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk1.Click
        ShowDataCheck()
    End Sub

    Private Sub optChk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk2.Click
        ShowDataCheck()
    End Sub

    Private Sub optChk3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk3.Click
        ShowDataCheck()
    End Sub

    ''' <summary>
    ''' For each error code configured for the current table in l_configcheck, counts the flagged
    ''' rows (STATUS_AF '0') whose CODE_ID contains that code, and adds a list row only when the
    ''' count is above zero.
    ''' </summary>
    Private Sub ShowDataError()
        Dim DtAddr, DtAddr2 As DataSet
        Dim tmpErr0 As String = ""
        Dim tmpComment As String = ""
        Dim tmpComment2 As String = ""
        Dim item2 As ListViewItem

        DtAddr = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_CODE", "l_configcheck", " WHERE M_TABLE = '" & tmpFileName & "'  ")

        If DtAddr.Tables(0).Rows.Count > 0 Then

            For iLst As Integer = 0 To DtAddr.Tables(0).Rows.Count - 1 Step 1
                tmpErr0 = DtAddr.Tables(0).Rows(iLst)("ERROR_CODE")

                DtAddr2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS N_COUNT", "m_" & tmpFileName.ToLower, " WHERE STATUS_AF = '0' AND CODE_ID LIKE  '%" & tmpErr0 & "%' ")

                If DtAddr2.Tables(0).Rows.Count > 0 Then

                    ' Description and remark are looked up before the count is checked, so these
                    ' lookups run even for codes that end up not shown.
                    tmpComment = ClsBusiness.Lc_Business.SELECT_NAME_ERRORCODE(tmpErr0)
                    tmpComment2 = ClsBusiness.Lc_Business.SELECT_NAME_ERRORCODE_REMARK(tmpErr0)

                    If Not IsDBNull(DtAddr2.Tables(0).Rows(0)("N_COUNT")) Then
                        If CInt(DtAddr2.Tables(0).Rows(0)("N_COUNT")) > 0 Then
                            item2 = New ListViewItem
                            ' Lets each sub-item keep its own styling instead of taking the
                            ' item's.
                            item2.UseItemStyleForSubItems = False
                            item2.Text = tmpErr0
                            item2.SubItems.Add(CInt(DtAddr2.Tables(0).Rows(0)("N_COUNT")).ToString("#,##0"))
                            item2.SubItems.Add(tmpComment)
                            item2.SubItems.Add(tmpComment2)
                            ListView2.Items.Add(item2)
                        End If
                    End If

                End If

            Next

        End If

    End Sub

End Class
