' Scans a table for rows whose field fails a format rule and marks each such row by setting
' STATUS_AF to '0' and adding an error code to CODE_ID. CheckS5 tests a 14-character value whose
' first four characters must fall between 1800 and 2400. CheckS6 tests a numeric value with a
' fixed number of decimal places. Both methods pick one SQL condition from shared values such as
' tmpHaveDATA, tmpHaveFIELD and tmpHaveFIELD2_1, which they read but never set, so the caller must
' set them before each call. Both pass the update to
' ClsBusinessEntity.Lc_BusinessEntity.Updatem_table and add tmpP_EXT and tmpSQL2 to the end of
' every WHERE clause.
Imports System.Data.SqlClient
Imports DPUruNet
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Reporting.WinForms
Imports System.Data.Odbc
Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Issues exactly one UPDATE. Only rows with STATUS_AF '3' or '0' are looked at, so a row that
    ''' has already been flagged is checked again and keeps collecting codes.
    ''' </summary>
    Private Sub CheckS5(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        ' The table argument is lower-cased and given the prefix "m_", and the UPDATE uses the
        ' alias A, so "Person" becomes "m_person A".
        strTable = "m_" & strTable.ToLower()
        ' The leading comma lets the SQL REPLACE remove an earlier copy of this code before CONCAT
        ' adds it again, so running the check twice leaves one copy. For example, error "E1" and
        ' CODE_ID ",E2,E1" give ",E2" and then ",E2,E1".
        strError = "," & strError
        Dim strTodayThai As String = ""


        ' When tmpCheckToday is "1", a row also fails if its value sorts after tmpNow2. Both sides
        ' are quoted, so this is a text comparison, and it holds only while tmpNow2 has the same
        ' 14-character layout.
        If (tmpCheckToday = "1") Then
            strTodayThai = " OR IFNULL(" & strFIELD & ",'0') > '" & tmpNow2 & "'"
        Else
            strTodayThai = ""
        End If

        ' When tmpHaveDATA is not "1", an empty or NULL field fails because its trimmed length is
        ' 0, not 14. In the other branch, empty fields are left alone.
        If (tmpHaveDATA <> "1") Then
            ' When tmpHaveFIELD is "1", only rows whose other column tmpHaveFIELD2 passes a filter
            ' are checked.
            If (tmpHaveFIELD <> "1") Then
                ' A row fails if the trimmed length is not 14 or the first four characters are
                ' below 1800 or above 2400. A 14-character value beginning "1799" fails, and a
                ' 12-character value fails whatever it starts with.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND(LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
            Else
                ' When tmpHaveFIELD2_1 is "1", any non-empty value in tmpHaveFIELD2 is enough.
                ' Otherwise tmpHaveFIELD2_2 is placed raw inside IN (...), so it must already be
                ' an SQL list such as '1','2'.
                If (tmpHaveFIELD2_1 = "1") Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                End If
            End If
        Else
            ' Same checks as above, but with IFNULL(field,'') <> '', so empty and NULL values are
            ' never flagged.
            If (tmpHaveFIELD <> "1") Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
            Else
                If (tmpHaveFIELD2_1 = "1") Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' strDecimal is the required number of decimal places and must be an integer string, because
    ''' CInt throws on anything else. A value of "0" means whole numbers only.
    ''' </summary>
    Private Sub CheckS6(ByVal strTable As String, ByVal strFIELD As String, ByVal strDecimal As String, ByVal strError As String)
        strTable = "m_" & strTable.ToLower()
        strError = "," & strError
        Dim strTodayThai As String = ""
        Dim strStart As String = ""
        ' strStart is the shortest allowed trimmed length: one digit, the dot and the decimals.
        ' strStop is how many characters from the right the dot must sit. For strDecimal "2",
        ' strStart is 4 and strStop is 3.
        strStart = (CInt(strDecimal) + 2).ToString
        Dim strStop As String = ""
        strStop = (CInt(strDecimal) + 1).ToString

        ' When tmpMoreZeor is "1", a row also fails if the field is NULL, zero or negative.
        If (tmpMoreZeor = "1") Then
            strTodayThai = " OR IFNULL(" & strFIELD & ",0) <= 0 "
        Else
            strTodayThai = ""
        End If

        If (tmpHaveDATA <> "1") Then
            If (tmpHaveFIELD <> "1") Then
                ' With no decimals, a row fails when its trimmed value is not made only of digits,
                ' so "12.0" and "" are both flagged.
                If (strDecimal = "0") Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$' " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    ' With strDecimal "2", "12.50" passes: without dots it is all digits, its
                    ' length 5 is at least 4, and RIGHT(...,3) is ".50". "12.5" fails because
                    ' RIGHT(...,3) is "2.5", and ".50" fails because its length is 3.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                End If
            Else
                ' Same pair of formats, limited to rows where tmpHaveFIELD2 is non-empty.
                If (tmpHaveFIELD2_1 = "1") Then
                    If (strDecimal = "0") Then
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    Else
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.' " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                    End If
                Else
                    ' Same pair of formats, limited to rows where tmpHaveFIELD2 is in the raw list
                    ' tmpHaveFIELD2_2.
                    If (strDecimal = "0") Then
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & strTodayThai & " ) " & tmpP_EXT & "" & tmpSQL2 & "")
                    Else
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    End If
                End If
            End If
        Else
            ' From here on, empty and NULL fields are skipped. The zero test from tmpMoreZeor then
            ' only catches non-empty values that evaluate to zero or below.
            If (tmpHaveFIELD <> "1") Then
                If (strDecimal = "0") Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$' " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                Else
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.'  " & strTodayThai & ") " & tmpP_EXT & "" & tmpSQL2 & "")
                End If
            Else
                ' Non-empty fields only, and only where tmpHaveFIELD2 is also non-empty.
                If (tmpHaveFIELD2_1 = "1") Then
                    If (strDecimal = "0") Then
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    Else
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$'  OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    End If
                Else
                    ' Non-empty fields only, and only where tmpHaveFIELD2 is in tmpHaveFIELD2_2,
                    ' which must already be a quoted SQL list.
                    If (strDecimal = "0") Then
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    Else
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & strStart & " OR SUBSTR(RIGHT(" & strFIELD & " ," & strStop & "),1,1)  <> '.'  " & strTodayThai & " )" & tmpP_EXT & "" & tmpSQL2 & "")
                    End If
                End If
            End If
        End If
    End Sub

End Class
