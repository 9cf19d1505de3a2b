' Flags invalid rows in a staging table whose name is the given table prefixed with "m_", using
' one conditional UPDATE per call through ClsBusinessEntity.Lc_BusinessEntity.Updatem_table. Each
' flagged row gets STATUS_AF = '0' and the error code appended to CODE_ID. CheckS6 flags values
' that are not plain digit strings or lack the required decimal places; CheckProcess flags values
' missing from the STATUS = '1' rows of a lookup table. Both build their WHERE clause from the
' form-level values tmpHaveDATA, tmpHaveFIELD, tmpHaveFIELD2_1, tmpHaveFIELD2, tmpHaveFIELD2_2 and
' tmpP_EXT, so those must be set before either method is called. Only rows whose STATUS_AF is '3'
' or '0' are touched.
Imports System.Data.OleDb
Imports DPUruNet

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Numeric format check on strFIELD, where strDecimal gives the exact count of decimal places
    ''' as a numeric string; CInt throws if it is not one.
    ''' </summary>
    Private Sub CheckS6(ByVal strTable As String, ByVal strFIELD As String,
                        ByVal strDecimal As String, ByVal strError As String)
        strTable = "m_" & strTable
        ' With the leading comma, the SET clause first removes any earlier copy of the code and
        ' then appends it, so repeat runs do not duplicate it: CODE_ID ",E1" with code "E2"
        ' becomes ",E1,E2", and it stays ",E1,E2" on a second run.
        strError = "," & strError

        Dim tmpChk As String = ""
        Dim tmpLength As String = ""
        ' Minimum trimmed length is one digit, the point and the decimals: for 2 decimals this is
        ' 4, which "0.50" just meets.
        tmpLength = (CInt(strDecimal) + 2).ToString

        Dim tmpRight As String = ""
        ' RIGHT(field, decimals+1) must start with the point: for 2 decimals, RIGHT("12.34",3) is
        ' ".34", which passes, while RIGHT("12.3",3) is "2.3", which is flagged.
        tmpRight = (CInt(strDecimal) + 1).ToString

        Dim tmpChkOther As String = ""

        ' When tmpMoreZeor is "1", values that are null, zero or negative are also flagged, since
        ' IFNULL turns null into 0 before the <= 0 test.
        If tmpMoreZeor = "1" Then
            tmpChkOther = " OR IFNULL(" & strFIELD & ",0) <= 0 "
        Else
            tmpChkOther = ""
        End If

        '1. ไม่มีฟิลด์ HAVEDATA --------------------------------------------------------
        If tmpHaveDATA <> "1" Then
            ' Six WHERE variants follow, chosen by three flags; within each pair, strDecimal "0"
            ' selects the integer-only test and any other value selects the decimal test.
            If tmpHaveFIELD <> "1" Then

                ' Integer mode: the trimmed value must be one or more digits, so "12.5", "-3",
                ' blanks and nulls (which become '') all fail the pattern and are flagged.
                If strDecimal = "0" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$' " & tmpChkOther & " )" & tmpP_EXT & "")
                Else
                    ' Decimal mode removes every point before the digit test, then applies the
                    ' length and point-position checks; "12.34" with 2 decimals gives digits
                    ' "1234", length 5 >= 4 and ".34", so it is left unflagged.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.'  " & tmpChkOther & " )" & tmpP_EXT & "")

                End If

                'IF1
            Else

                ' When tmpHaveFIELD2_1 is "1", only rows whose column named by tmpHaveFIELD2 is
                ' non-empty are checked.
                If tmpHaveFIELD2_1 = "1" Then  'มีฟิลด์ TYPE
                    If strDecimal = "0" Then

                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & tmpChkOther & " )" & tmpP_EXT & "")

                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.' " & tmpChkOther & ") " & tmpP_EXT & "")

                    End If
                Else

                    ' Otherwise that column must match one of tmpHaveFIELD2_2, which is pasted raw
                    ' inside IN (...), so it must already be a comma-separated SQL list such as
                    ' 'A','B'.
                    If strDecimal = "0" Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & tmpChkOther & " ) " & tmpP_EXT & "")
                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.'  " & tmpChkOther & " )" & tmpP_EXT & "")

                    End If

                End If

            End If

            'IF2
        Else
            ' When tmpHaveDATA is "1", each variant below also requires a non-empty strFIELD, so
            ' blanks and nulls are skipped instead of flagged; apart from that they mirror the
            ' branches above.
            If tmpHaveFIELD <> "1" Then

                If strDecimal = "0" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$' " & tmpChkOther & " )" & tmpP_EXT & "")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                        " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.'  " & tmpChkOther & ") " & tmpP_EXT & "")
                End If


                'IF1
            Else

                If tmpHaveFIELD2_1 = "1" Then  'มีฟิลด์ TYPE
                    If strDecimal = "0" Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                     " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & tmpChkOther & " )" & tmpP_EXT & "")

                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$'  OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.'  " & tmpChkOther & " )" & tmpP_EXT & "")

                    End If
                Else

                    ' Same list filter as the earlier branch, now combined with the non-empty
                    ' guard on strFIELD.
                    If strDecimal = "0" Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (TRIM(IFNULL(" & strFIELD & ",''))  NOT REGEXP '^[0-9]+$'  " & tmpChkOther & " )" & tmpP_EXT & "")
                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                       " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND (REPLACE(TRIM(IFNULL(" & strFIELD & ",'')),'.','')  NOT REGEXP '^[0-9]+$' OR LENGTH(TRIM(" & strFIELD & ")) < " & tmpLength & " OR SUBSTR(RIGHT(" & strFIELD & " ," & tmpRight & "),1,1)  <> '.'  " & tmpChkOther & " )" & tmpP_EXT & "")

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Lookup check: strFIELD in the "m_" table must appear in pField of pTable among rows with
    ''' STATUS = '1'. pTable is used without the "m_" prefix, and unlike CheckS6 every variant is
    ''' limited to rows whose FILE_ID equals tmpROWID.
    ''' </summary>
    Private Sub CheckProcess(ByVal strTable As String, ByVal strFIELD As String,
                             ByVal pTable As String, ByVal pField As String, ByVal strError As String)
        strTable = "m_" & strTable
        strError = "," & strError

        '1. ไม่มีฟิลด์ HAVEDATA --------------------------------------------------------
        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ' Under SQL NOT IN rules, a null strFIELD is never flagged here, and if the
                ' subquery returns any null pField the condition is never true, so no row is
                ' flagged.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
               " (STATUS_AF = '3' OR STATUS_AF = '0') AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")

                'IF1
            Else

                ' As in CheckS6, tmpHaveFIELD2_1 = "1" limits the check to rows with a non-empty
                ' value in the column named by tmpHaveFIELD2.
                If tmpHaveFIELD2_1 = "1" Then  'มีฟิลด์ TYPE
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                   " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")

                Else
                    ' tmpHaveFIELD2_2 must be a ready SQL value list for the IN clause.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                   " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")

                End If

            End If

            'IF2
        Else
            If tmpHaveFIELD <> "1" Then
                ' The added non-empty guard also skips empty strings, which NOT IN alone would
                ' flag when no lookup value is empty.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                 " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")


                'IF1
            Else

                If tmpHaveFIELD2_1 = "1" Then  'มีฟิลด์ TYPE
                    ' Requires both strFIELD and the tmpHaveFIELD2 column to be non-empty before
                    ' the lookup is tested.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")


                Else
                    ' Combines the non-empty guard with the tmpHaveFIELD2_2 list filter, the most
                    ' restrictive of the six variants.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')",
                    " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND " & strFIELD & " NOT IN(SELECT " & pField & " FROM " & pTable & " WHERE STATUS = '1') " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")


                End If

            End If

        End If

    End Sub

End Class
