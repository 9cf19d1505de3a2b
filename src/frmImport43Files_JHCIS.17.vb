' Imports newborn records from a second data source into the local m_newborn table for a chosen
' time window. NEWBORN reads query fragments from a script table. It builds the window either from
' the newest row it wrote earlier or from the two date pickers, then pulls the matching source
' rows through ClsBusiness2. Each row is keyed by PID: a PID not found locally is inserted, and an
' existing one is replaced only when the incoming D_UPDATE is later. Rows it writes carry FILE_ID
' '0', which is also how the next run finds its starting day.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub NEWBORN()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim ds, ds2, dsm As DataSet
        Dim vSQL1, vSQL2 As String
        Dim vSQL3, vSQL4, vDT As String

        Dim n As Integer = 0
        Dim vtmpTime As String = ""
        ' The upper bound defaults to tmpUpdateTime; the date-picker branch below can replace it.
        Dim vMaxUpdatetmp2 As String = tmpUpdateTime

        ' Only rows this import wrote (FILE_ID '0') set the resume point. Keeping the first eight
        ' characters and adding zeros restarts at midnight of that day, e.g. 20240315143000
        ' becomes 20240315000000. Rows from that day are fetched again and sorted out by the PID
        ' check below.
        dsm = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_newborn", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsm.Tables(0).Rows.Count > 0 Then
            vtmpTime = dsm.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, the all-zero lower bound takes every source row below the
            ' upper bound.
            vtmpTime = "00000000000000"
        End If
        vSQL1 = ""
        vSQL2 = ""
        vSQL3 = ""
        vSQL4 = ""
        vDT = ""

        ' The script row supplies the select list (SQL1), the FROM clause (SQl2), trailing SQL
        ' appended after the window (SQl4) and, in D_UPDATE, the expression compared against the
        ' window. If no row matches, all of these stay empty strings.
        If vImport43 = "1" Then
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'NEWBORN' ")
        Else
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2", " WHERE FILENAME = 'NEWBORN' ")
        End If
        If ds2.Tables(0).Rows.Count > 0 Then
            vSQL1 = ds2.Tables(0).Rows(0).Item("SQL1")
            vSQL2 = ds2.Tables(0).Rows(0).Item("SQl2")
            vSQL3 = ds2.Tables(0).Rows(0).Item("SQl3")
            vSQL4 = ds2.Tables(0).Rows(0).Item("SQl4")
            vDT = ds2.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' The year is reduced by 543 and the month and day are kept, so a picker date of
            ' 2567-03-15 gives 20240315000000.
            vtmpTime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' Appending 999999 lets the strict less-than in the query cover the whole end day,
            ' e.g. 20240320999999.
            vMaxUpdatetmp2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The window is half-open: vtmpTime is inclusive and vMaxUpdatetmp2 is exclusive. Both are
        ' compared as strings, so they need the same fixed-width digit layout as the source
        ' values.
        ds = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vSQL1 & " FROM " & vSQL2 & " WHERE ((" & vDT & ") >= '" & vtmpTime & "' AND (" & vDT & ") < '" & vMaxUpdatetmp2 & "')  " & vSQL4 & "")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmppid, tmpupdate As Object
                tmppid = ds.Tables(0).Rows(i).Item("PID")
                tmpupdate = ds.Tables(0).Rows(i).Item("D_UPDATE")
                ' Only the first local row found for the PID is compared.
                dsm = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_newborn ", " WHERE PID = '" & SqlValue(tmppid) & "' ")
                If dsm.Tables(0).Rows.Count > 0 Then
                    ' An equal or older incoming stamp leaves the local row untouched.
                    If dsm.Tables(0).Rows(0)("D_UPDATE") < tmpupdate Then
                        ' Delete then insert replaces the row. STATUS_AF is set to '2' and FILE_ID
                        ' to '0', matching the resume query above.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_newborn ", " WHERE PID = '" & SqlValue(tmppid) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlValue(vHcode) & "','" & SqlValue(ds.Tables(0).Rows(i)("PID")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("MPID")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("GRAVIDA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("GA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BDATE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BTIME")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BPLACE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BHOSP")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BIRTHNO")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BTYPE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BDOCTOR")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BWEIGHT")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("ASPHYXIA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("VITK")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("TSH")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("TSHRESULT")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("D_UPDATE")) & "'," & "'" & SqlValue(vUSERID) & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlValue(vHcode) & "','" & SqlValue(ds.Tables(0).Rows(i)("PID")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("MPID")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("GRAVIDA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("GA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BDATE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BTIME")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BPLACE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BHOSP")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BIRTHNO")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BTYPE")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BDOCTOR")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("BWEIGHT")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("ASPHYXIA")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("VITK")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("TSH")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("TSHRESULT")) & "'," & "'" & SqlValue(ds.Tables(0).Rows(i)("D_UPDATE")) & "'," & "'" & SqlValue(vUSERID) & "'," & "'2'," & "'0' " & "")
                End If

                ' n counts every source row, including those skipped at the timestamp check.
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()
                ' This is the percentage of rows processed; with 3 rows it gives 33, 67 and 100,
                ' and the last row always reaches 100.
                ProgressBar1.Value = (i + 1) * 100 / ds.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
