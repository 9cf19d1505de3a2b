' Copies person records from a second database into the local m_person table, using SQL fragments
' stored in the l_script_43_p2 row for PERSON2. The lower date bound comes from the newest
' imported person, or both bounds come from the date pickers when chkDate is ticked. Each source
' row is then inserted, or replaces the local row when the local one is older. Label8 and
' ProgressBar1 are refreshed per row so progress shows during the loop.
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Security.Cryptography
Imports System.Text.Encoding


Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "PERSON2"
    Private Sub PERSON2()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dt, dt1, dt3 As DataSet
        Dim dtSql1, dtSql2, dtSql3, dtSql4 As String
        Dim numcheck As Integer = 0
        Dim tmpDateBegin As String = ""
        ' Upper bound defaults to tmpUpdateTime and is replaced only when the user picks a date
        ' range.
        Dim tmpDateEnd As String = tmpUpdateTime

        dtSql1 = "" : dtSql2 = "" : dtSql3 = "" : dtSql4 = ""
        ' SQL1 is the column list, SQl2 the FROM part, SQl3 the WHERE part and D_UPDATE the
        ' expression compared with the date bounds. IFNULL turns missing SQl3/SQl4 into empty
        ' strings. With no matching row, all four stay empty.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PERSON2' ")
        If dt.Tables(0).Rows.Count > 0 Then
            dtSql1 = dt.Tables(0).Rows(0).Item("SQL1")
            dtSql2 = dt.Tables(0).Rows(0).Item("SQl2")
            dtSql3 = dt.Tables(0).Rows(0).Item("SQl3")
            dtSql4 = dt.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' Only rows with FILE_ID '0' count, which is the value this import writes. The newest date
        ' is cut to its first 8 characters and padded, e.g. "20230515143000" becomes
        ' "20230515000000".
        dt1 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_person", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dt1.Tables(0).Rows.Count > 0 Then
            tmpDateBegin = dt1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' All zeros sorts below any 14-digit timestamp, so nothing is excluded at the lower
            ' end.
            tmpDateBegin = "00000000000000"
        End If

        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker year, e.g. "25660301" becomes "20230301000000". The
            ' end bound gets "999999" so that every time on the last day sorts below it.
            tmpDateBegin = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpDateEnd = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If


        ' The range is half-open (>= begin, < end) and compares strings, which works because both
        ' sides are fixed-width digit strings.
        dt = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & dtSql1 & " FROM " & dtSql2 & " WHERE " & dtSql3 & " AND ((" & dtSql4 & ") >= '" & tmpDateBegin & "' AND (" & dtSql4 & ") < '" & tmpDateEnd & "')  ")
        If dt.Tables(0).Rows.Count > 0 Then
            For i = 0 To dt.Tables(0).Rows.Count - 1
                Dim tmpCID = dt.Tables(0).Rows(i).Item("CID")
                Dim tmpDateUpdate = dt.Tables(0).Rows(i).Item("D_UPDATE")
                ' Looks up any existing local row for this CID so the import can decide between
                ' replacing it and inserting a new one.
                dt3 = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_person", " WHERE CID = '" & tmpCID & "'  ")
                If dt3.Tables(0).Rows.Count > 0 Then
                    ' Replacement happens only when the local D_UPDATE is strictly older. Equal or
                    ' newer local rows are left as they are.
                    If dt3.Tables(0).Rows(0).Item("D_UPDATE") < tmpDateUpdate Then
                        ' The old row is deleted and a full new row is inserted rather than
                        ' updated in place.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_person", " WHERE CID = '" & tmpCID & "' ")
                        ' TEL fills both TELEPHONE and MOBILE. The last three values fix USER_REC,
                        ' STATUS_AF and FILE_ID as '1','2','0'. FILE_ID '0' makes this row
                        ' eligible for the start-date lookup on the next run.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person (HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Encode(dt.Tables(0).Rows(i).Item("CID")) & "','" & dt.Tables(0).Rows(i).Item("PID") & "','" & dt.Tables(0).Rows(i).Item("HID") & "','" & dt.Tables(0).Rows(i).Item("PRENAME") & "','" & Encode(dt.Tables(0).Rows(i).Item("NAME")) & "','" & Encode(dt.Tables(0).Rows(i).Item("LNAME")) & "','" & dt.Tables(0).Rows(i).Item("HN") & "','" & dt.Tables(0).Rows(i).Item("SEX") & "','" & dt.Tables(0).Rows(i).Item("BIRTH") & "','" & dt.Tables(0).Rows(i).Item("MSTATUS") & "','" & dt.Tables(0).Rows(i).Item("OCCUPATION_OLD") & "','" & dt.Tables(0).Rows(i).Item("OCCUPATION_NEW") & "','" & dt.Tables(0).Rows(i).Item("RACE") & "','" & dt.Tables(0).Rows(i).Item("NATION") & "','" & dt.Tables(0).Rows(i).Item("RELIGION") & "','" & dt.Tables(0).Rows(i).Item("EDUCATION") & "','" & dt.Tables(0).Rows(i).Item("FSTATUS") & "','" & dt.Tables(0).Rows(i).Item("FATHER") & "','" & dt.Tables(0).Rows(i).Item("MOTHER") & "','" & dt.Tables(0).Rows(i).Item("COUPLE") & "','" & dt.Tables(0).Rows(i).Item("VSTATUS") & "','" & dt.Tables(0).Rows(i).Item("MOVEIN") & "','" & dt.Tables(0).Rows(i).Item("DISCHARGE") & "','" & dt.Tables(0).Rows(i).Item("DDISCHARGE") & "','" & dt.Tables(0).Rows(i).Item("ABOGROUP") & "','" & dt.Tables(0).Rows(i).Item("RHGROUP") & "','" & dt.Tables(0).Rows(i).Item("LABOR") & "','" & dt.Tables(0).Rows(i).Item("PASSPORT") & "','" & dt.Tables(0).Rows(i).Item("TYPEAREA") & "','" & dt.Tables(0).Rows(i).Item("D_UPDATE") & "','" & dt.Tables(0).Rows(i).Item("TEL") & "','" & dt.Tables(0).Rows(i).Item("TEL") & "','1','2','0' " & "")
                    End If
                Else
                    ' A CID with no local row is inserted with the same column mapping as the
                    ' replacement above.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person (HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Encode(dt.Tables(0).Rows(i).Item("CID")) & "','" & dt.Tables(0).Rows(i).Item("PID") & "','" & dt.Tables(0).Rows(i).Item("HID") & "','" & dt.Tables(0).Rows(i).Item("PRENAME") & "','" & Encode(dt.Tables(0).Rows(i).Item("NAME")) & "','" & Encode(dt.Tables(0).Rows(i).Item("LNAME")) & "','" & dt.Tables(0).Rows(i).Item("HN") & "','" & dt.Tables(0).Rows(i).Item("SEX") & "','" & dt.Tables(0).Rows(i).Item("BIRTH") & "','" & dt.Tables(0).Rows(i).Item("MSTATUS") & "','" & dt.Tables(0).Rows(i).Item("OCCUPATION_OLD") & "','" & dt.Tables(0).Rows(i).Item("OCCUPATION_NEW") & "','" & dt.Tables(0).Rows(i).Item("RACE") & "','" & dt.Tables(0).Rows(i).Item("NATION") & "','" & dt.Tables(0).Rows(i).Item("RELIGION") & "','" & dt.Tables(0).Rows(i).Item("EDUCATION") & "','" & dt.Tables(0).Rows(i).Item("FSTATUS") & "','" & dt.Tables(0).Rows(i).Item("FATHER") & "','" & dt.Tables(0).Rows(i).Item("MOTHER") & "','" & dt.Tables(0).Rows(i).Item("COUPLE") & "','" & dt.Tables(0).Rows(i).Item("VSTATUS") & "','" & dt.Tables(0).Rows(i).Item("MOVEIN") & "','" & dt.Tables(0).Rows(i).Item("DISCHARGE") & "','" & dt.Tables(0).Rows(i).Item("DDISCHARGE") & "','" & dt.Tables(0).Rows(i).Item("ABOGROUP") & "','" & dt.Tables(0).Rows(i).Item("RHGROUP") & "','" & dt.Tables(0).Rows(i).Item("LABOR") & "','" & dt.Tables(0).Rows(i).Item("PASSPORT") & "','" & dt.Tables(0).Rows(i).Item("TYPEAREA") & "','" & dt.Tables(0).Rows(i).Item("D_UPDATE") & "','" & dt.Tables(0).Rows(i).Item("TEL") & "','" & dt.Tables(0).Rows(i).Item("TEL") & "','1','2','0' " & "")
                End If

                ' Counts every source row processed, including rows skipped because the local copy
                ' was not older.
                numcheck = numcheck + 1
                Label8.Text = "นำเข้าได้ " & numcheck & " รายการ"
                Label8.Refresh()
                ' Percentage based on the loop index, e.g. the 3rd of 8 rows gives 300/8 = 37.5,
                ' stored as an Integer. The last row always gives 100.
                ProgressBar1.Value = (1 + i) * 100 / dt.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is reset here only, after the loop finishes.
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
