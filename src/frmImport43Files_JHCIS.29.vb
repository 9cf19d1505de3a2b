' Copies NCD screening records from a source database into the local m_ncdscreen table, using an
' SQL template stored in a script table. It first works out a date window, by default from the
' newest row this import already wrote up to tmpUpdateTime, or from the two date pickers when
' chkDate is ticked. It then runs the template through ClsBusiness2 and walks each returned row. A
' row is inserted when its SEQ and PID pair is new locally, or when it carries a newer D_UPDATE,
' in which case the old row is deleted first. A label and progress bar are updated after each row.
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    'm_ncdscreen
    Private Sub NCDSCREEN()
        ' The wait cursor stays until the final line resets it, so an exception part-way through
        ' would leave it showing.
        Cursor.Current = Cursors.WaitCursor
        Dim Items As DataSet
        Dim LItems As DataSet
        Dim Lsql1 As String
        Dim Lsql2 As String
        Dim Lsql3 As String
        Dim Lsql4 As String
        Dim LUpdate As String
        Dim J As Integer
        Dim Jnumber As Integer = 0
        Dim sWhere As String = ""
        ' Default exclusive upper bound of the D_UPDATE window, which the date pickers may
        ' override.
        Dim l_d_update As String = tmpUpdateTime
        ' Only rows with FILE_ID '0' count, which is the value this import writes, so the next run
        ' resumes from what it last wrote.
        Dim tItem As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_ncdscreen ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If tItem.Tables(0).Rows.Count > 0 Then
            ' Keeps the yyyyMMdd part of the newest D_UPDATE and sets the time to midnight, e.g.
            ' 20240315134501 becomes 20240315000000, so that whole day is scanned again.
            sWhere = tItem.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With nothing imported yet, the all-zero lower bound lets every source row qualify.
            sWhere = "00000000000000"
        End If
        Lsql1 = "" : Lsql2 = "" : Lsql3 = "" : Lsql4 = "" : LUpdate = ""
        ' vImport43 chooses which script table supplies the NCDSCREEN template, l_script_43_p1
        ' when it is "1" and l_script_43_p2 otherwise.
        If vImport43 = "1" Then
            LItems = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'NCDSCREEN' ")
        Else
            LItems = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NCDSCREEN' ")
        End If

        ' The template pieces are the select list, the FROM clause, the WHERE condition, the
        ' D_UPDATE expression used for the range, and a trailing clause.
        If LItems.Tables(0).Rows.Count > 0 Then
            Lsql1 = LItems.Tables(0).Rows(0).Item("SQL1")
            Lsql2 = LItems.Tables(0).Rows(0).Item("SQl2")
            Lsql3 = LItems.Tables(0).Rows(0).Item("SQl3")
            Lsql4 = LItems.Tables(0).Rows(0).Item("SQl4")
            LUpdate = LItems.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' The manual range overrides both bounds built above.
        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year and keeps month and day, e.g. 25670301 gives
            ' 20240301000000; the end date below gets 999999 appended instead.
            sWhere = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            l_d_update = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' The lower bound is inclusive and the upper exclusive. The select list must return SEQ,
        ' PID, D_UPDATE and every column copied below, or the Item lookups fail.
        Items = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & Lsql1 & " FROM " & Lsql2 & " WHERE " & Lsql3 & " AND ((" & LUpdate & ") >= '" & sWhere & "' AND (" & LUpdate & ") < '" & l_d_update & "') " & Lsql4 & "  ")
        If Items.Tables(0).Rows.Count > 0 Then
            For J = 0 To Items.Tables(0).Rows.Count - 1
                Dim vSEQ As Object = Items.Tables(0).Rows(J).Item("SEQ")
                Dim vPID As Object = Items.Tables(0).Rows(J).Item("PID")
                Dim vD_UPDATE As Object = Items.Tables(0).Rows(J).Item("D_UPDATE")
                ' A local row is matched on the SEQ and PID pair only.
                LItems = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_ncdscreen", " WHERE SEQ = '" & SqlText(vSEQ) & "' AND PID = '" & SqlText(vPID) & "' ")
                If LItems.Tables(0).Rows.Count > 0 Then
                    ' A local row that is equal or newer is left alone, but the counter below
                    ' still advances.
                    If LItems.Tables(0).Rows(0).Item("D_UPDATE") < vD_UPDATE Then
                        ' The older row is removed first so the insert that follows replaces it
                        ' rather than adding a second copy.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_ncdscreen", " WHERE SEQ = '" & SqlText(vSEQ) & "' AND PID = '" & SqlText(vPID) & "' ")
                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID rather than from
                        ' the source. STATUS_AF is fixed at '2' and FILE_ID at '0', which feeds
                        ' the resume query at the start.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                    "'" & vHcode & "','" & SqlText(Items.Tables(0).Rows(J).Item("PID")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SEQ")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DATE_SERV")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SERVPLACE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SMOKE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("ALCOHOL")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DMFAMILY")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("HTFAMILY")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("WEIGHT")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("HEIGHT")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("WAIST_CM")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SBP_1")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DBP_1")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SBP_2")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DBP_2")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("BSLEVEL")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("BSTEST")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SCREENPLACE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("PROVIDER")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("D_UPDATE")) & "'," & _
                    "'" & vUSERID & "'," & _
                    "'2'," & _
                    "'0' " & _
                    "")
                    End If
                Else
                    ' A pair with no local match is inserted with the same column mapping and
                    ' constants as the replacement branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                "'" & vHcode & "','" & SqlText(Items.Tables(0).Rows(J).Item("PID")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SEQ")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DATE_SERV")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SERVPLACE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SMOKE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("ALCOHOL")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DMFAMILY")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("HTFAMILY")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("WEIGHT")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("HEIGHT")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("WAIST_CM")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SBP_1")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DBP_1")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SBP_2")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("DBP_2")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("BSLEVEL")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("BSTEST")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("SCREENPLACE")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("PROVIDER")) & "'," & _
                    "'" & SqlText(Items.Tables(0).Rows(J).Item("D_UPDATE")) & "'," & _
                    "'" & vUSERID & "'," & _
                    "'2'," & _
                    "'0' " & _
                    "")
                End If
                ' Counts rows processed, including skipped ones, not rows written.
                Jnumber = Jnumber + 1
                Label8.Text = "นำเข้าได้ " & CStr(Jnumber) & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done, e.g. the fifth of ten rows (J = 4) gives 50.
                ProgressBar1.Value = CInt(((J + 1) * 100) / Items.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
