' Pulls appointment records from a source database into the local m_appointment table in
' increments, using the last stored update time as the starting point. APPOINTMENT first reads the
' newest D_UPDATE among locally stored rows with FILE_ID '0', trimmed to the start of that day, to
' set the lower bound. It then loads the query pieces for the chosen group from a script table and
' runs the assembled query on the source side through ClsBusiness2. Each returned row either
' replaces an older local copy or is inserted as new. The label and progress bar are updated on
' every row. The shared values vImport43, tmpUpdateTime, vHcode and vUSERID must be set before the
' call.
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Str only matters when vImport43 is "1": "1" to "5" pick one appointment-type group each, and
    ''' any other value picks the catch-all group.
    ''' </summary>
    Private Sub APPOINTMENT(ByVal Str As String)
        Cursor.Current = Cursors.WaitCursor
        Dim objDataSet As DataSet
        Dim objDataSetFile As DataSet
        Dim objDataSetDate As DataSet

        Dim vColum, vTable, vWhere, vColumAddtion, vUpdateDate As String
        Dim h As Integer = 0
        Dim vStartDate As String = ""
        ' The upper bound defaults to tmpUpdateTime and is exclusive in the source query.
        Dim vFinishDate As String = tmpUpdateTime

        Dim tmpDataset As DataSet
        Dim i As Integer
        Dim tmpPttype As String
        Dim SEQ As Object
        Dim APPDATE As Object
        Dim CLINIC As Object
        Dim APTYPE As Object
        Dim tmpUPDATE As Object
        Dim tmpTargetUpdateDate As Date
        Dim tmpSourceUpdateDate As Date
        Dim tmpStringSplit() As String
        Dim tmpCountSplit As Integer

        ' Each branch scopes the starting point to the same APTYPE group that its script row
        ' imports, so groups advance independently; the catch-all excludes the listed type codes.
        If vImport43 = "1" Then
            If Str = "1" Then
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND APTYPE = '121' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "2" Then
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND APTYPE = '131' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "3" Then
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND APTYPE = '141' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "4" Then
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND (APTYPE = '151' OR APTYPE = '181') ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "5" Then
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND (APTYPE = '161') ORDER BY D_UPDATE DESC LIMIT 1 ")
            Else
                objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' AND APTYPE NOT IN('121','131','141','151','161','171') ORDER BY D_UPDATE DESC LIMIT 1 ")
            End If
        Else
            objDataSetDate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_appointment ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        End If
        If objDataSetDate.Tables(0).Rows.Count > 0 Then
            ' Only the first eight characters, the date part, are kept and the time is reset to
            ' 000000, so the whole day of the last import is read again; this assumes the text of
            ' D_UPDATE begins with eight date digits.
            vStartDate = objDataSetDate.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import the lower bound is all zeros, which compares at or below any
            ' digit string, so every source row qualifies.
            vStartDate = "00000000000000"
        End If
        vColum = ""
        vTable = ""
        vWhere = ""
        vColumAddtion = ""
        vUpdateDate = ""
        ' Script rows are looked up by FILENAME: table l_script_43_p1 holds one row per group when
        ' vImport43 is "1", otherwise l_script_43_p2 is used.
        If vImport43 = "1" Then
            If Str = "1" Then
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT1' ")
            ElseIf Str = "2" Then
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT2' ")
            ElseIf Str = "3" Then
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT3' ")
            ElseIf Str = "4" Then
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT4' ")
            ElseIf Str = "5" Then
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT5' ")
            Else
                objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'APPOINTMENT6' ")
            End If
        Else
            objDataSetFile = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'APPOINTMENT1' ")
        End If
        ' SQL1 becomes the select list, SQl2 the FROM part, SQl3 an extra WHERE condition, SQl4
        ' text appended after the date filter, and D_UPDATE the source expression compared against
        ' the bounds.
        If objDataSetFile.Tables(0).Rows.Count > 0 Then
            vColum = objDataSetFile.Tables(0).Rows(0)("SQL1")
            vTable = objDataSetFile.Tables(0).Rows(0)("SQl2")
            vWhere = objDataSetFile.Tables(0).Rows(0)("SQl3")
            vColumAddtion = objDataSetFile.Tables(0).Rows(0)("SQl4")
            vUpdateDate = objDataSetFile.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' When the date filter is ticked, both pickers replace the computed window: 543 is
            ' subtracted from each picker's year (a year of 2563 becomes 2020), the start gets
            ' 000000 and the finish gets 999999, so the whole last day falls under the strict
            ' less-than test.
            vStartDate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            vFinishDate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        If vImport43 = "1" Then
            ' The bounds are quoted strings, so the window test compares text, start inclusive and
            ' finish exclusive; the vImport43 "1" form also applies the group's own condition from
            ' SQl3.
            objDataSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vColum & " FROM " & vTable & " WHERE " & vWhere & " AND ((" & vUpdateDate & ") >= '" & vStartDate & "' AND (" & vUpdateDate & ") < '" & vFinishDate & "') " & vColumAddtion & "  ")
        Else
            objDataSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vColum & " FROM " & vTable & " WHERE ((" & vUpdateDate & ") >= '" & vStartDate & "' AND (" & vUpdateDate & ") < '" & vFinishDate & "') " & vColumAddtion & "  ")
        End If
        If objDataSet.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDataSet.Tables(0).Rows.Count - 1

                SEQ = objDataSet.Tables(0).Rows(i)("SEQ")
                CLINIC = objDataSet.Tables(0).Rows(i)("CLINIC")
                APPDATE = objDataSet.Tables(0).Rows(i)("APDATE")
                APTYPE = objDataSet.Tables(0).Rows(i)("APTYPE")
                tmpUPDATE = objDataSet.Tables(0).Rows(i)("D_UPDATE")
                ' A local row is matched on SEQ, CLINIC, APDATE and APTYPE together; the same four
                ' values key the delete below.
                tmpDataset = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", " m_appointment ", " WHERE SEQ = '" & SqlText(SEQ) & "' AND CLINIC = '" & SqlText(CLINIC) & "' AND APDATE = '" & SqlText(APPDATE) & "' AND APTYPE = '" & SqlText(APTYPE) & "' ")
                If tmpDataset.Tables(0).Rows.Count > 0 Then
                    ' The local copy is replaced only when its D_UPDATE is older than the
                    ' source's; equal or newer local rows are left as they are.
                    If tmpDataset.Tables(0).Rows(0)("D_UPDATE") < tmpUPDATE Then

                        ' Replacement is done as delete followed by insert, so the new row takes
                        ' HOSPCODE from vHcode, USER_REC from vUSERID, STATUS_AF '2' and FILE_ID
                        ' '0'; FILE_ID '0' is what the start-date query searches for, so these
                        ' rows set the next run's window.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_appointment", " WHERE SEQ = '" & SqlText(SEQ) & "' AND CLINIC = '" & SqlText(CLINIC) & "' AND APDATE = '" & SqlText(APPDATE) & "' AND APTYPE = '" & SqlText(APTYPE) & "' ")

                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_appointment (HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(objDataSet.Tables(0).Rows(i)("PID")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("AN")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("SEQ")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("CLINIC")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APDATE")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APTYPE")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APDIAG")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("PROVIDER")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("D_UPDATE")) & "','" & vUSERID & "','2','0' " & "")
                    End If
                Else

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_appointment (HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(objDataSet.Tables(0).Rows(i)("PID")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("AN")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("SEQ")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("CLINIC")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APDATE")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APTYPE")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("APDIAG")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("PROVIDER")) & "','" & SqlText(objDataSet.Tables(0).Rows(i)("D_UPDATE")) & "','" & vUSERID & "','2','0' " & "")

                End If
                ' h counts every source row processed, including rows skipped because the local
                ' copy was not older.
                h = h + 1
                Label8.Text = "นำเข้าได้ " & h & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done, e.g. the 5th of 10 rows gives (5*100)/10 = 50, and the
                ' last row always gives 100.
                ProgressBar1.Value = ((i + 1) * 100) / objDataSet.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
