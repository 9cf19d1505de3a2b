' Flags rows of an m_-prefixed import table that fail a field check by building SQL UPDATE text
' and passing ClsBusinessEntity.Lc_BusinessEntity.Updatem_table a SET fragment and a WHERE
' fragment. CheckS3 tests a value against an allowed list, CheckS4 tests an eight-character
' year-month-day string, and CheckS5 tests a fourteen-character digit string. Each method reads
' shared form state (tmpHaveDATA, tmpHaveFIELD, tmpHaveFIELD2, tmpHaveFIELD2_1, tmpHaveFIELD2_2,
' tmpP_EXT, tmpROWID, tmpCheckToday, tmpNow2), which must be set before the call. A failing row
' gets STATUS_AF = '0', and the error code is added once to CODE_ID.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class frmInput43Files
    Inherits Form

#Region "CHECK S3"
    ''' <summary>
    ''' Marks rows whose trimmed field value is not in s3. s3 goes into IN (...) unchanged, so it
    ''' must already be a SQL list of quoted values such as 'A','B'. Only rows with STATUS_AF '3' or
    ''' '0' that belong to the file tmpROWID are touched.
    ''' </summary>
    Private Sub CheckS3(ByVal strTable As String, ByVal strFIELD As String, ByVal s3 As String, ByVal strError As String)
        strTable = "m_" & strTable
        ' The comma prefix lets CODE_ID work as a delimited list. REPLACE removes any earlier copy
        ' before CONCAT appends the code. With CODE_ID ',E1' and error 'E2', the result is
        ' ',E1,E2', and running the check again still leaves ',E1,E2' instead of doubling the
        ' code.
        strError = "," & strError
        ' When tmpHaveDATA is not '1', empty and NULL values are checked too. IFNULL turns NULL
        ' into '', which fails the list test unless s3 contains ''. The other branch adds
        ' IFNULL(field,'') <> '', so blank values are left alone.
        If tmpHaveDATA <> "1" Then
            ' tmpHaveFIELD decides whether a second column gates the check. If it is not '1',
            ' there is no gate. If tmpHaveFIELD2_1 = '1', tmpHaveFIELD2 must be non-empty.
            ' Otherwise, the value of tmpHaveFIELD2 must appear in the raw list tmpHaveFIELD2_2.
            If tmpHaveFIELD <> "1" Then
                ' tmpP_EXT is inserted between the check condition and the FILE_ID test. It must
                ' therefore be empty or a fragment that begins with a conjunction such as AND.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            End If
        Else 'Have DATA
            If tmpHaveFIELD <> "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", "  (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))) NOT IN (" & s3 & ") " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks an eight-character value read as year (characters 1 to 4), month (5 to 6) and day (7
    ''' to 8). These WHERE clauses carry no FILE_ID test, so the rows covered depend only on status,
    ''' the gates and tmpP_EXT.
    ''' </summary>
    Private Sub CheckS4(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        Dim strExtra As String = ""
        'SVDATE > NOW
        strTable = "m_" & strTable
        strError = "," & strError

        ' When tmpCheckToday is '1', a value greater than tmpNow2 also fails. This is a string
        ' comparison, so it orders correctly only when both sides are digit strings of the same
        ' width. A NULL becomes '0' for this test.
        If tmpCheckToday = "1" Then
            strExtra = " OR IFNULL(" & strFIELD & ",'0') > '" & tmpNow2 & "'"
        Else
            strExtra = ""
        End If
        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ' The year bounds compare SUBSTRING text with numbers, so the database converts
                ' the text to a number. A value whose characters 5 to 6 are '13' fails the month
                ' test, and a seven-character value fails on length alone. strExtra sits inside
                ' the bracketed OR group, so the future test adds one more way to fail rather than
                ' an extra requirement.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0' ) AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & strExtra & ") " & tmpP_EXT & "")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31)  " & strExtra & ") " & tmpP_EXT & "")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 )) OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & strExtra & ") " & tmpP_EXT & "")
            End If
        Else 'Have DATA
            If tmpHaveFIELD <> "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & strExtra & ") " & tmpP_EXT & "")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31) " & strExtra & ") " & tmpP_EXT & "")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 8 OR ((SUBSTRING(" & strFIELD & ",1,4) < 1800 OR SUBSTRING(" & strFIELD & ",1,4) >2400 ) )  OR (SUBSTRING(" & strFIELD & ",5,2) > 12) OR (SUBSTRING(" & strFIELD & ",7,2) > 31)  " & strExtra & ") " & tmpP_EXT & "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fails a value when its trimmed length is not 14, its first four characters exceed 2400, it
    ''' is later than tmpNow2 (when tmpCheckToday is '1'), or it holds anything other than digits.
    ''' </summary>
    Private Sub CheckS5(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        Dim strExtra As String = ""
        strTable = "m_" & strTable
        strError = "," & strError

        If tmpCheckToday = "1" Then
            strExtra = " OR IFNULL(" & strFIELD & ",'0') > '" & tmpNow2 & "'"
        Else
            strExtra = ""
        End If


        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ' REGEXP '^[0-9]+$' rejects an empty string, so in this no-data branch a NULL or
                ' blank field always fails. A fourteen-character value containing a letter or
                ' space passes the length test but fails the pattern.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND(LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            End If
        Else 'Have DATA
            If tmpHaveFIELD <> "1" Then
                ' Blank values are excluded first here, so only non-empty values go through the
                ' length, year and digit tests.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> 14 OR SUBSTRING(" & strFIELD & ",1,4) > 2400 " & strExtra & " OR (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$')) " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
            End If
        End If
    End Sub

#End Region
#Region "CHECK S6"

#End Region
#Region "CHECK S27"

#End Region
End Class
