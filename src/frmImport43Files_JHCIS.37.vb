' Imports surveillance records into the local m_surveillance table over a time window. It reads a
' stored query template for the SURVEILLANCE file from one of two script tables, picked by
' vImport43, and appends a D_UPDATE range to it. It runs the query through ClsBusiness2 and walks
' the result row by row. Each row whose PID, SEQ and DIAGCODE are new is inserted; an existing row
' is replaced only when the incoming D_UPDATE is greater. Label8 and ProgressBar1 track progress,
' and E0 runs last.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub SURVEILLANCE() '21
        Cursor.Current = Cursors.WaitCursor
        Dim Patients_Data_Sql As String
        Dim Records_Patients As DataSet
        Dim Records_Patients_Check As DataSet
        Dim SqlLast As DataSet
        Dim SQL1, SQl2, sql3, sql4, DateUpdate As String
        Dim TmpCountdata As Integer = 0
        Dim tmp As Integer
        ' Appending an empty string turns each value into text before MySQL escaping, and every
        ' value written into the generated statements goes through this helper.
        Dim SqlText As Func(Of Object, String) = Function(v) MySqlHelper.EscapeString(CStr(v & ""))

        Dim DateUpdataTo As String = ""
        ' The upper bound of the window defaults to the shared tmpUpdateTime unless the date
        ' pickers override it.
        Dim DateUpdataTo_save As String = tmpUpdateTime
        ' Only rows with FILE_ID '0' are considered, and this method writes FILE_ID '0' itself, so
        ' the next run resumes from the newest row it imported.
        SqlLast = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_surveillance ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        'เอาวันล่าสุดของข้อมูลใน m_surveillance ที่นำเข้าอย่างเดียว
        If SqlLast.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters (yyyyMMdd) and appends six zeros, so the window
            ' starts at midnight of the last import day; rows from that day are read again and
            ' settled by the D_UPDATE check below.
            DateUpdataTo = SqlLast.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' Fourteen zeros are used when nothing has been imported yet.
            DateUpdataTo = "00000000000000"
        End If


        SQL1 = ""
        SQl2 = ""
        sql3 = ""
        sql4 = ""
        DateUpdate = ""
        ' The script row supplies SQL fragments: a select list, a source, a condition, a trailing
        ' clause and a D_UPDATE expression.
        If vImport43 = "1" Then
            Records_Patients = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'SURVEILLANCE' ")
        Else
            Records_Patients = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'SURVEILLANCE' ")
        End If
        If Records_Patients.Tables(0).Rows.Count > 0 Then
            SQL1 = Records_Patients.Tables(0).Rows(0).Item("SQL1")
            SQl2 = Records_Patients.Tables(0).Rows(0).Item("SQl2")
            sql3 = Records_Patients.Tables(0).Rows(0).Item("SQl3")
            sql4 = Records_Patients.Tables(0).Rows(0).Item("SQl4")
            ' DateUpdate holds an SQL expression, not a value; it is placed unquoted into both
            ' sides of the range test.
            DateUpdate = Records_Patients.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            'วันที่ เดือน ปี พ.ศ. -->  วันที่ เดือน ปี ค.ศ.
            DateUpdataTo = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The upper bound gets 999999 in the time part because the test below is strict (<),
            ' so any time on the end day, at most 235959, still falls inside; e.g. a picker year
            ' of 2600 becomes 2057 before the digits are joined.
            DateUpdataTo_save = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        Patients_Data_Sql = ""
        ' The statement has the shape SELECT SQL1 FROM SQl2 WHERE sql3 AND (expr >= start AND expr
        ' < end) sql4, so sql3 must be a complete condition and sql4 follows the range test.
        If vImport43 = "1" Then
            Patients_Data_Sql = " SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & sql3 & " AND ((" & DateUpdate & ") >= '" & DateUpdataTo & "' AND (" & DateUpdate & ") < '" & DateUpdataTo_save & "') " & sql4 & " " & " "
        Else
            Patients_Data_Sql = " SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & sql3 & " AND ((" & DateUpdate & ") >= '" & DateUpdataTo & "' AND (" & DateUpdate & ") < '" & DateUpdataTo_save & "') " & sql4 & " " & " "
        End If

        ' The result must contain PID, SEQ, DIAGCODE, DIAGCODELAST, D_UPDATE and the other
        ' inserted columns, plus CODE506 and CODE506LAST when vImport43 is "1".
        Records_Patients = ClsBusiness2.Lc_Business2.SELECT_SQL(Patients_Data_Sql)
        If Records_Patients.Tables(0).Rows.Count > 0 Then
            For tmp = 0 To Records_Patients.Tables(0).Rows.Count - 1
                'Save 
                Dim PID As Object
                Dim SEQ As Object
                Dim DIAGCODE As Object
                Dim D_UPDATE As Object
                PID = Records_Patients.Tables(0).Rows(tmp).Item("PID")
                SEQ = Records_Patients.Tables(0).Rows(tmp).Item("SEQ")
                DIAGCODE = Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODE")
                D_UPDATE = Records_Patients.Tables(0).Rows(tmp).Item("D_UPDATE")

                Dim SQL_CODE506 As String
                Dim SQL_CODE506LAST As String
                SQL_CODE506 = ""
                SQL_CODE506LAST = ""
                ' In mode "1" the 506 codes come from the source query; otherwise each is looked
                ' up per row from DIAGCODE and DIAGCODELAST.
                If vImport43 = "1" Then
                    SQL_CODE506 = Records_Patients.Tables(0).Rows(tmp).Item("CODE506")
                    SQL_CODE506LAST = Records_Patients.Tables(0).Rows(tmp).Item("CODE506LAST")
                Else
                    SQL_CODE506 = ClsBusiness.Lc_Business.SELECT_NAME_CODE506(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODE"))
                    SQL_CODE506LAST = ClsBusiness.Lc_Business.SELECT_NAME_CODE506(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODELAST"))
                End If

                ' PID, SEQ and DIAGCODE together form the key that decides between insert and
                ' replace.
                Records_Patients_Check = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_surveillance ", " WHERE PID = '" & SqlText(PID) & "' AND SEQ = '" & SqlText(SEQ) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "' " & "")
                If Records_Patients_Check.Tables(0).Rows.Count > 0 Then
                    ' A late-bound comparison of the two D_UPDATE values; when the stored value is
                    ' equal or newer, nothing is written for this row.
                    If Records_Patients_Check.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ' Replacement is a delete followed by a full insert; the new row carries
                        ' vHcode, vUSERID, STATUS_AF '2' and FILE_ID '0', which is the marker the
                        ' starting-point query reads.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_surveillance ", " WHERE PID = '" & SqlText(PID) & "' AND SEQ = '" & SqlText(SEQ) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "'  ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PID")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("SEQ")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATE_SERV")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("AN")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATETIME_ADMIT")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("SYNDROME")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODE")) & "','" & SqlText(SQL_CODE506) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODELAST")) & "','" & SqlText(SQL_CODE506LAST) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLDATE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLHOUSE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLVILLAGE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLTAMBON")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLAMPUR")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLCHANGWAT")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("LATITUDE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("LONGITUDE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PTSTATUS")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATE_DEATH")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("COMPLICATION")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ORGANISM")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PROVIDER")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("D_UPDATE")) & "','" & vUSERID & "','2','0' " & "")
                    End If
                Else
                    ' A key not yet present is inserted with the same column list and markers as
                    ' the replace branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PID")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("SEQ")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATE_SERV")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("AN")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATETIME_ADMIT")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("SYNDROME")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODE")) & "','" & SqlText(SQL_CODE506) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DIAGCODELAST")) & "','" & SqlText(SQL_CODE506LAST) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLDATE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLHOUSE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLVILLAGE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLTAMBON")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLAMPUR")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ILLCHANGWAT")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("LATITUDE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("LONGITUDE")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PTSTATUS")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("DATE_DEATH")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("COMPLICATION")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("ORGANISM")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("PROVIDER")) & "','" & SqlText(Records_Patients.Tables(0).Rows(tmp).Item("D_UPDATE")) & "','" & vUSERID & "','2','0' " & "")
                End If

                ' The count grows for every fetched row, including ones skipped because the stored
                ' copy was not older, so the label shows rows processed rather than rows written.
                TmpCountdata = TmpCountdata + 1
                Label8.Text = "นำเข้าได้ " & TmpCountdata & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done; e.g. the third of eight rows gives 3*100/8 = 37.5,
                ' which rounds to 38 when assigned, and the last row always gives 100.
                ProgressBar1.Value = ((tmp + 1) * 100) / Records_Patients.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' E0 runs whether or not the query returned rows.
        E0()
        Cursor.Current = Cursors.Default
    End Sub

End Class
