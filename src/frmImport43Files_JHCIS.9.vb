' Copies address rows from a second data source into the local m_address table. ADDRESS2 builds
' its source query from a script row in l_script_43_p2 and limits it to an update-time window,
' taken either from the newest earlier import or from the two date pickers. It then inserts or
' replaces each row by PID and ADDRESSTYPE. Rows it writes get FILE_ID '0', the same marker the
' next run reads to choose its start time.
Imports MySql
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub ADDRESS2()

        Cursor.Current = Cursors.WaitCursor

        Dim dt As DataSet
        Dim dt1 As DataSet
        Dim dtd1 As DataSet


        Dim varA1, varA2, varA12 As Object
        Dim count = 0

        Dim tmp1 = ""
        ' The upper bound defaults to tmpUpdateTime; when chkDate is ticked, both bounds are
        ' replaced below.
        Dim tmp2 = tmpUpdateTime
        ' The lower bound is the newest D_UPDATE among imported rows (FILE_ID '0'), cut to its
        ' first eight characters and padded with six zeros, so that whole day is read again; with
        ' no such rows, fourteen zeros admit every row.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_address ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmp1 = dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tmp1 = "00000000000000"
        End If

        Dim tmpSQL1 As String = ""
        Dim tmpSQL2 As String = ""
        Dim tmpSQL3 As String = ""
        Dim tmpF As String = ""
        ' SQL1, SQl2 and SQl3 become the select list, FROM part and WHERE condition, and D_UPDATE
        ' is the expression checked against the window; with no ADDRESS2 row these stay empty and
        ' the built query has empty clauses.
        dtd1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'ADDRESS2' ")
        If dtd1.Tables(0).Rows.Count > 0 Then
            tmpSQL1 = dtd1.Tables(0).Rows(0).Item("SQL1")
            tmpSQL2 = dtd1.Tables(0).Rows(0).Item("SQl2")
            tmpSQL3 = dtd1.Tables(0).Rows(0).Item("SQl3")
            tmpF = dtd1.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' Picker years are shifted back by 543, so a picked year 2567 with month-day 0315
            ' gives 20240315000000; the end date gets 999999, which keeps that whole day below the
            ' upper bound.
            tmp1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmp2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The window is half-open, including tmp1 and excluding tmp2, and it compares strings, so
        ' tmpF must yield fourteen-digit text in the same order.
        dt = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & tmpSQL1 & " FROM " & tmpSQL2 & " WHERE " & tmpSQL3 & " AND ((" & tmpF & ") >= '" & tmp1 & "' AND (" & tmpF & ") < '" & tmp2 & "')  ")
        If dt.Tables(0).Rows.Count > 0 Then
            For i = 0 To dt.Tables(0).Rows.Count - 1

                varA1 = dt.Tables(0).Rows(i).Item("PID") 'เลขประจำตัวบุคคล
                varA2 = dt.Tables(0).Rows(i).Item("ADDRESSTYPE")
                varA12 = dt.Tables(0).Rows(i).Item("D_UPDATE") 'เวลา

                ' PID plus ADDRESSTYPE is the key used to match a source row to a local row.
                dt1 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,ADDRESSTYPE,D_UPDATE", "m_address", " WHERE PID = '" & SqlText(varA1) & "' AND ADDRESSTYPE = '" & SqlText(varA2) & "' ")

                If dt1.Tables(0).Rows.Count > 0 Then
                    ' Only a strictly newer source D_UPDATE replaces the local row; an equal or
                    ' older one is skipped but still counted.
                    If dt1.Tables(0).Rows(0).Item("D_UPDATE") < varA12 Then

                        ' A replace is a delete followed by an insert, stamped with vHcode,
                        ' vUSERID, STATUS_AF '2' and FILE_ID '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE PID = '" & SqlText(varA1) & "' AND ADDRESSTYPE = '" & SqlText(varA2) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i).Item("PID")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ADDRESSTYPE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSE_ID")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSETYPE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ROOMNO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("CONDO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSENO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("SOISUB")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("SOIMAIN")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ROAD")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("VILLANAME")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("VILLAGE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("TAMBON")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("AMPUR")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("CHANGWAT")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("TELEPHONE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("MOBILE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("D_UPDATE")) & "','" & ModVariable.vUSERID & "','2','0' " & "")
                    End If
                Else
                    ' When no local row has this key, the row is inserted with the same fixed
                    ' values.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i).Item("PID")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ADDRESSTYPE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSE_ID")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSETYPE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ROOMNO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("CONDO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("HOUSENO")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("SOISUB")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("SOIMAIN")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("ROAD")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("VILLANAME")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("VILLAGE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("TAMBON")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("AMPUR")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("CHANGWAT")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("TELEPHONE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("MOBILE")) & "','" & SqlText(dt.Tables(0).Rows(i).Item("D_UPDATE")) & "','" & ModVariable.vUSERID & "','2','0' " & "")
                End If


                ' The count covers every processed source row, not only the ones written.
                count = count + 1
                Label8.Text = "นำเข้าได้ " & count & " รายการ"
                Label8.Refresh()

                ' This is the percentage done: the 1st of 3 rows gives 33.3, stored as 33, and the
                ' last row gives 100.
                ProgressBar1.Value = ((i + 1) * 100) / dt.Tables(0).Rows.Count
                ProgressBar1.Refresh()

            Next

        End If

        Cursor.Current = Cursors.Default
    End Sub
End Class
