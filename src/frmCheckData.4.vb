' Runs the configured data checks on an "m_"-prefixed table through UPDATE statements that move
' rows between STATUS_AF values and add error codes to CODE_ID. UpdateStatus marks the rows picked
' by the option buttons as '3' and clears CODE_ID. CheckData reads the table's active rules from
' l_configcheck, copies each rule's settings into form-level tmp fields and calls one check
' routine per rule; a failing row is set to '0' and gets that rule's error code. UpdateStatus2
' then turns rows still at '3' into '1'. The CheckS routines read tmpHaveDATA, tmpHaveFIELD and
' the related fields directly, so CheckData must set them first; every statement also ends with
' the shared filter text tmpSQL2.
Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets rows to STATUS_AF '3' with an empty CODE_ID so the checks can run on them again.
    ''' optChk1 picks rows at '2' or '0' (with CheckBox1, every row not at '8'), optChk2 picks only
    ''' '2' and optChk3 picks only '0'. If no option is checked, nothing is updated.
    ''' </summary>
    Private Sub UpdateStatus(ByVal strTable As String)
        ' The caller passes the bare table name, and the working table is its lower-cased name
        ' with "m_" in front, for example "Person" becomes "m_person".
        strTable = "m_" + strTable.ToLower()
        If optChk1.Checked = True Then
            If CheckBox1.Checked = True Then
                ' Groups by FILE_ID and maps NULL to '0', so rows with no file form their own
                ' group; the update below uses the same IFNULL so it matches that group.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(FILE_ID,'0') AS FILE_ID", strTable,
                                                             " GROUP BY FILE_ID")
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim i As Integer
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        ' One update per file ID. Backslashes and single quotes are escaped before
                        ' the ID is put inside the quoted literal, so an ID that contains a quote
                        ' cannot end the string early.
                        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable + " A",
                                                    "STATUS_AF = '3', CODE_ID = '' " &
                                                    "WHERE STATUS_AF <> '8'  AND IFNULL(FILE_ID,'0') = '" & ds.Tables(0).Rows(i)("FILE_ID").ToString().Replace("\", "\\").Replace("'", "''") & "'" +
                                                    tmpSQL2 & " ")
                    Next
                End If
            Else
                ' tmpSQL2 is appended straight after the OR, so it must begin with its own
                ' connector (for example " AND ...") to form valid SQL.
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable + " A",
                                            "STATUS_AF = '3', CODE_ID = '' " &
                                            "WHERE STATUS_AF = '2' OR STATUS_AF = '0' " + tmpSQL2 + "")
            End If
        ElseIf optChk2.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable + " A",
                                        "STATUS_AF = '3', CODE_ID = '' " &
                                        "WHERE STATUS_AF = '2' " + tmpSQL2 + "  ")
        ElseIf optChk3.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable + " A",
                                        "STATUS_AF = '3', CODE_ID = '' " &
                                        "WHERE STATUS_AF = '0' " + tmpSQL2 + "  ")

        End If
    End Sub
    ''' <summary>
    ''' Promotes rows still at '3' to '1'. When this runs after CheckData, those are the rows that
    ''' no check moved to '0'.
    ''' </summary>
    Private Sub UpdateStatus2(ByVal strTable As String)
        strTable = "m_" + strTable.ToLower()

        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable + " A",
                                            "STATUS_AF = '1', CODE_ID = '' " &
                                            "WHERE STATUS_AF = '3' " + tmpSQL2 + "")
    End Sub
    ''' <summary>
    ''' Rules are matched on the lower-cased name without the "m_" prefix; each called routine adds
    ''' the prefix itself. With no active rule (STATUS not '1'), nothing happens.
    ''' </summary>
    Private Sub CheckData(ByVal strTable As String)
        strTable = strTable.ToLower()
        ' The table name is escaped the same way as the file IDs in UpdateStatus before it goes
        ' into the literal.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_configcheck", "WHERE M_TABLE = '" & strTable.Replace("\", "\\").Replace("'", "''") & "' AND IFNULL(STATUS,'') = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' These values go into form-level fields and persist after the loop. A rule whose
                ' row lacks a value keeps nothing from an earlier rule, because each field is
                ' reassigned on every pass.
                tmpcheckType = ds.Tables(0).Rows(i)("CHECK_TYPE")
                tmpErrorCode = ds.Tables(0).Rows(i)("ERROR_CODE")
                tmpField = ds.Tables(0).Rows(i)("M_FIELD")
                tmpHaveDATA = ds.Tables(0).Rows(i)("HAVE_DATA")
                tmpHaveFIELD = ds.Tables(0).Rows(i)("HAVE_FIELD")
                tmpHaveFIELD2 = ds.Tables(0).Rows(i)("FIELD_RELATE")
                tmpHaveFIELD2_1 = ds.Tables(0).Rows(i)("FIELD_RELATE_ALL")
                tmpHaveFIELD2_2 = ds.Tables(0).Rows(i)("FIELD_RELATE_DATA")
                tmpCheckToday = ds.Tables(0).Rows(i)("S_TODAY")
                tmpMoreZeor = ds.Tables(0).Rows(i)("S_ZERO")
                tmpP_EXT = ds.Tables(0).Rows(i)("P_EXT")
                ' For a type "1" rule, only the first S flag set to "1", checked in order S1 to
                ' S6, is applied. A rule with both S2 and S4 set runs only CheckS2.
                If tmpcheckType = "1" Then
                    If ds.Tables(0).Rows(i)("S1") = "1" Then
                        tmpS1_DATA = ds.Tables(0).Rows(i)("S1_DATA")
                        CheckS1(strTable, tmpField, tmpS1_DATA, tmpErrorCode)
                    ElseIf ds.Tables(0).Rows(i)("S2") = "1" Then
                        CheckS2(strTable, tmpField, tmpErrorCode)
                    ElseIf ds.Tables(0).Rows(i)("S3") = "1" Then
                        tmpS3_DATA = ds.Tables(0).Rows(i)("S3_DATA")
                        CheckS3(strTable, tmpField, tmpS3_DATA, tmpErrorCode)
                    ElseIf ds.Tables(0).Rows(i)("S4") = "1" Then
                        CheckS4(strTable, tmpField, tmpErrorCode)
                    ElseIf ds.Tables(0).Rows(i)("S5") = "1" Then
                        CheckS5(strTable, tmpField, tmpErrorCode)
                    ElseIf ds.Tables(0).Rows(i)("S6") = "1" Then
                        tmpDecimal = ds.Tables(0).Rows(i)("S6_DATA")
                        CheckS6(strTable, tmpField, tmpDecimal, tmpErrorCode)
                    End If
                ElseIf tmpcheckType = "2" Then
                    ' The referenced table name is lower-cased to match the naming used for the
                    ' checked table.
                    tmpPtable = ds.Tables(0).Rows(i)("P_TABLE").ToString().ToLower()
                    tmpPfield = ds.Tables(0).Rows(i)("P_FIELD")
                    CheckProcess(strTable, tmpField, tmpPtable, tmpPfield, tmpErrorCode)
                    'Table อ้างอิง
                ElseIf tmpcheckType = "3" Then
                    ' Type "3" passes the rule's stored statement on as it is; strTable and the
                    ' error code are not used.
                    tmpSQL = ds.Tables(0).Rows(i)("SQL_STM")
                    CheckSQL(tmpSQL)
                    'ทดสอบซ้ำ
                ElseIf tmpcheckType = "4" Then
                    ' Type "4" needs only the table and the error code; no field is passed.
                    CheckDuplication(strTable, tmpErrorCode)
                    'Table ความสัมพันธ์
                ElseIf tmpcheckType = "5" Then
                    ' Type "5" also takes the related table, its field and its extra text from the
                    ' S5 columns, together with the rule's own field.
                    tmptable2 = ds.Tables(0).Rows(i)("S5_TABLE").ToString().ToLower()
                    tmpField2 = ds.Tables(0).Rows(i)("S5_FIELD")
                    tmpField2ext = ds.Tables(0).Rows(i)("S5_EXT")
                    CheckRelate(strTable, tmptable2, tmpField2, tmpField, tmpField2ext, tmpErrorCode)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Length check: flags rows whose trimmed field length differs from s1. s1 is put into the SQL
    ''' unquoted, so it must be a plain number.
    ''' </summary>
    Private Sub CheckS1(ByVal strTable As String, ByVal strFIELD As String, ByVal s1 As String, ByVal strError As String)
        strTable = "m_" + strTable.ToLower()
        ' CODE_ID holds comma-led codes. REPLACE removes an existing ",code" before CONCAT adds it
        ' again at the end, so a repeated run does not duplicate it: ",E1,E2" checked again for E1
        ' becomes ",E2,E1".
        strError = "," & strError

        'มีข้อมูลระบุเฉพาะ
        If tmpHaveDATA <> "1" Then
            ' Without HAVE_DATA, an empty or NULL value counts as length 0, so it fails whenever
            ' s1 is above 0. With s1 = 13, "12345" (length 5) is flagged.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                strTable + " A",
                "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                " (STATUS_AF = '3' OR STATUS_AF = '0') AND LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> " & s1 & " " & tmpP_EXT & "" &
                tmpSQL2 & "")
        Else
            ' With HAVE_DATA = "1", empty values are skipped and only non-empty values of the
            ' wrong length are flagged.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                strTable + " A",
                "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD &
                ",'') <> '' AND LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> " & s1 & " " & tmpP_EXT & "" &
                tmpSQL2 & "")
        End If


    End Sub

    ''' <summary>
    ''' Required-field check: flags rows whose field is NULL, empty or only spaces, since TRIM of ''
    ''' has length 0.
    ''' </summary>
    Private Sub CheckS2(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        strTable = "m_" + strTable.ToLower()
        strError = "," & strError
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                        "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                                        "',''),'" & strError & "')",
                                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND LENGTH(TRIM(IFNULL(" & strFIELD &
                                        ",''))) = 0 " & tmpP_EXT & "" & tmpSQL2 & "")
    End Sub


    ''' <summary>
    ''' Allowed-values check: flags rows whose trimmed value is not in s3. s3 goes inside IN ( ... )
    ''' exactly as stored, so it must already be a quoted SQL list such as '1','2'.
    ''' </summary>
    Private Sub CheckS3(ByVal strTable As String, ByVal strFIELD As String, ByVal s3 As String, ByVal strError As String)
        strTable = "m_" + strTable.ToLower()
        strError = "," & strError
        'มีข้อมูลระบุเฉพาะ
        If tmpHaveDATA <> "1" Then
            ' Without HAVE_FIELD the check covers every candidate row; an empty value is compared
            ' as '' and fails unless '' is in the list.
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                    strTable + " A",
                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                    "',''),'" & strError & "')",
                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " &
                    tmpP_EXT & "" & tmpSQL2 & "")
            Else
                ' With HAVE_FIELD, the check applies only to rows where the related field
                ' FIELD_RELATE is filled in (FIELD_RELATE_ALL = "1") or holds one of the
                ' FIELD_RELATE_DATA values.
                If tmpHaveFIELD2_1 = "1" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                                                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 &
                                                    ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & "" &
                                                    tmpSQL2 & "")
                Else
                    ' FIELD_RELATE_DATA is inserted raw into IN ( ... ), like s3.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                        strTable + " A",
                        "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                        "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" &
                        tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT &
                        "" & tmpSQL2 & "")
                End If

            End If
        Else

            'Field ถัดไป
            If tmpHaveFIELD <> "1" Then
                ' Same three cases as above, each with an extra condition that skips rows whose
                ' own field is empty.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                    strTable + " A",
                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                    "',''),'" & strError & "')",
                    "  (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD &
                    ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & "" & tmpSQL2 &
                    "")
            Else
                If tmpHaveFIELD2_1 = "1" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                                                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD &
                                                    ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 &
                                                    ") " & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                        strTable + " A",
                        "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                        "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" &
                        tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD &
                        ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Date check for YYYYMMDD text: flags values whose trimmed length is not 8, whose year is
    ''' outside 1800–2400, whose month is above 12 or whose day is above 31. "25671301" fails on
    ''' month 13, and "2024051" fails on length.
    ''' </summary>
    Private Sub CheckS4(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        strTable = "m_" + strTable.ToLower()
        strError = "," & strError
        Dim tmpS As String = ""
        ' With S_TODAY = "1", a date later than tmpNow2 also fails. This is a string comparison,
        ' so tmpNow2 must be in the same YYYYMMDD form; NULL becomes '0', which never counts as
        ' later.
        If tmpCheckToday = "1" Then
            tmpS = " OR IFNULL(" & strFIELD & ",'0') > '" & tmpNow2 & "'"
        Else
            tmpS = ""
        End If
        'มีข้อมูลระบุเฉพาะ
        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ' The date conditions and tmpS sit in one pair of parentheses, so the status guard
                ' and any related-field guard apply to all of them together.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" &
                                                strError & "',''),'" & strError & "')",
                                                " (STATUS_AF = '3' OR STATUS_AF = '0' ) AND (LENGTH(TRIM(IFNULL(" &
                                                strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD &
                                                ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & tmpS & ") " & tmpP_EXT & "" & tmpSQL2 & "")
            Else
                If tmpHaveFIELD2_1 = "1" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                                                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD &
                                                    ",''))) <> 8 OR ((SUBSTRING(" &
                                                    strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD &
                                                    ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31)  " & tmpS & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                        strTable + " A",
                        "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                        "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" &
                        tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" &
                        strFIELD &
                        ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD &
                        ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & tmpS & ") " & tmpP_EXT & "" & tmpSQL2 &
                        "")
                End If

            End If
        Else
            'Field ถัดไป
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" &
                                                strError & "',''),'" & strError & "')",
                                                " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD &
                                                ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD &
                                                ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" &
                                                strFIELD &
                                                ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & tmpS & ") " & tmpP_EXT & "" & tmpSQL2 & "")
            Else
                If tmpHaveFIELD2_1 = "1" Then
                    ' Unlike the other branches, this one matches only STATUS_AF = '3'. A row
                    ' already set to '0' by an earlier rule does not get this error code here.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable + " A",
                                                    "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                                                    " (STATUS_AF = '3') AND IFNULL(" & strFIELD &
                                                    ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD &
                                                    ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & tmpS & ") " & tmpP_EXT & tmpSQL2 & "")
                Else
                    ' A non-empty value whose related field is in FIELD_RELATE_DATA is checked
                    ' with the same date rules as above.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(
                        strTable + " A",
                        "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError &
                        "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" &
                        tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 &
                        ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD &
                        ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD &
                        ",7,2) > 31)  " & tmpS & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                End If

            End If
        End If
    End Sub

End Class
