' Imports the prenatal records chosen by a stored SQL script into the local m_prenatal table for
' one date window. The PRENATAL routine first reads the newest imported D_UPDATE to find the start
' of the window, then loads the SELECT, FROM, WHERE, tail and date-expression pieces from a script
' table. It runs the assembled query on the second connection and writes each returned row into
' m_prenatal. An existing row is replaced only when the incoming D_UPDATE is newer, and the
' routine updates the count label and progress bar as it goes.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


#Region "PRENATAL"
    ''' <summary>
    ''' Relies on shared form state: vImport43 picks the script variant, while vHcode and vUSERID
    ''' are written into each inserted row.
    ''' </summary>
    Private Sub PRENATAL()
        Cursor.Current = Cursors.WaitCursor
        Dim DtSet As DataSet
        Dim Dt1 As DataSet
        Dim Dt As DataSet
        Dim DtN As DataSet

        Dim sqlSelect As String
        Dim sqlFrom1 As String
        Dim sqlFrom As String
        Dim sqlWhere As String

        Dim sqlWhere1 As String

        Dim n As Integer = 0
        Dim tmpUpdateTime1 As String = ""
        ' The upper bound defaults to the shared tmpUpdateTime, and the date checkbox below can
        ' replace it.
        Dim tmpUpdate_time As String = tmpUpdateTime

        ' Only rows with FILE_ID '0' are considered, which is the value this routine writes.
        ' Cutting the timestamp to its date makes the next run read the whole day again, e.g.
        ' 20230415103000 becomes 20230415000000. Rows that come back a second time are settled by
        ' the D_UPDATE check in the loop.
        Dt1 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_prenatal", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If (Dt1.Tables(0).Rows.Count > 0) Then
            tmpUpdateTime1 = Dt1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no imported rows, this all-zero text sorts below any timestamp text, so only
            ' the upper bound limits the query.
            tmpUpdateTime1 = "00000000000000"
        End If

        sqlSelect = ""
        sqlFrom = ""
        sqlWhere = ""
        sqlFrom1 = ""

        sqlWhere1 = ""
        ' vImport43 "1" reads the pieces from l_script_43_p1, and any other value reads them from
        ' l_script_43_p2.
        If (vImport43 = "1") Then
            Dt = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'PRENATAL' ")
        Else
            Dt = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PRENATAL' ")
        End If
        ' If no script row matches, every query piece keeps its empty string.
        If (Dt.Tables(0).Rows.Count > 0) Then
            sqlSelect = Dt.Tables(0).Rows(0).Item("SQL1")
            sqlFrom = Dt.Tables(0).Rows(0).Item("SQl2")
            sqlWhere = Dt.Tables(0).Rows(0).Item("SQl3")
            sqlFrom1 = Dt.Tables(0).Rows(0).Item("SQl4")

            ' The script's D_UPDATE column holds the SQL expression that both bounds are compared
            ' against, not a timestamp.
            sqlWhere1 = Dt.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' The user's date range replaces both bounds. The picker's four-digit year has 543
        ' subtracted, e.g. 2566 becomes 2023. The start of the range is padded to the start of
        ' that day.
        If chkDate.Checked = True Then
            tmpUpdateTime1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The end is padded with 999999 because the query uses a strict less-than, so records
            ' from that day stay inside the range.
            tmpUpdate_time = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If (vImport43 = "1") Then
            ' The p1 form uses only the date range. The p2 form also ANDs in SQl3 and appends SQl4
            ' after the range condition.
            DtSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlSelect & " FROM " & sqlFrom & _
                            " WHERE ((" & sqlWhere1 & ") >= '" & tmpUpdateTime1 & "' AND (" & sqlWhere1 & ") < '" & tmpUpdate_time & "')  ")
        Else
            DtSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlSelect & " FROM " & sqlFrom & _
                            " WHERE " & sqlWhere & " AND ((" & sqlWhere1 & ") >= '" & tmpUpdateTime1 & "' AND (" & sqlWhere1 & ") < '" & tmpUpdate_time & "')  " & sqlFrom1 & " ")
        End If

        If DtSet.Tables(0).Rows.Count > 0 Then
            'GRAVIDA, PID

            For i As Integer = 0 To DtSet.Tables(0).Rows.Count - 1 Step 1
                Dim vGRAVIDA As Object = DtSet.Tables(0).Rows(i).Item("GRAVIDA")
                Dim vPID As Object = DtSet.Tables(0).Rows(i).Item("PID")
                Dim vD_UPDATE As Object = DtSet.Tables(0).Rows(i).Item("D_UPDATE")
                ' GRAVIDA and PID together identify a prenatal record in m_prenatal.
                DtN = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_prenatal ", " WHERE GRAVIDA = '" & SqlText(vGRAVIDA) & "' AND PID = '" & SqlText(vPID) & "' ")
                If (DtN.Tables(0).Rows.Count > 0) Then
                    ' The stored row is replaced only when it is older. An equal or newer stored
                    ' D_UPDATE leaves it as it is.
                    If (DtN.Tables(0).Rows(0).Item("D_UPDATE") < vD_UPDATE) Then
                        ' Replacement is done as a delete followed by a full insert, so both
                        ' statements must use the same GRAVIDA and PID filter.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_prenatal ", " WHERE GRAVIDA = '" & SqlText(vGRAVIDA) & "' AND PID = '" & SqlText(vPID) & "'  ")
                        ' PROVIDER is left blank and USER_REC takes the current user. STATUS_AF is
                        ' '2' and FILE_ID is '0', which is what the start-of-window query looks
                        ' for.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,PROVIDER,USER_REC,STATUS_AF,FILE_ID)", _
                                                            "'" & SqlText(vHcode) & "','" & SqlText(DtSet.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("LMP")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("EDC")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("VDRL_RESULT")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HB_RESULT")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HIV_RESULT")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("DATE_HCT")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HCT_RESULT")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("THALASSEMIA")) & "'," & _
                                                            "'" & SqlText(DtSet.Tables(0).Rows(i).Item("D_UPDATE")) & "',''," & _
                                                            "'" & SqlText(vUSERID) & "','2','0' ")
                    End If
                Else
                    ' Same column list and values as the replace branch, used when no row has this
                    ' GRAVIDA and PID.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,PROVIDER,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                    "'" & SqlText(vHcode) & "','" & SqlText(DtSet.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("LMP")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("EDC")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("VDRL_RESULT")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HB_RESULT")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HIV_RESULT")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("DATE_HCT")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("HCT_RESULT")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("THALASSEMIA")) & "'," & _
                                                                                    "'" & SqlText(DtSet.Tables(0).Rows(i).Item("D_UPDATE")) & "',''," & _
                                                                                    "'" & SqlText(vUSERID) & "','2','0' ")
                End If
                ' n counts every source row, including those skipped because the stored copy was
                ' not older.
                n += 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()

                ' Percentage of rows handled so far, e.g. row index 4 of 10 gives 50.
                ProgressBar1.Value = CDbl((i + 1) * 100) / (DtSet.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' The wait cursor set at entry is reset here only when the method finishes normally.
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
