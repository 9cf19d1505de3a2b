' Imports home records from a second data source into the local m_home table. HOME first finds the
' latest D_UPDATE among m_home rows with FILE_ID '0', keeping only its date part as the lower
' bound. It then loads a stored query from l_script_43_p1 or l_script_43_p2, chosen by vImport43.
' The user may instead set the date range with the two pickers. Each returned row is inserted when
' its HID is new, or replaces the local row when the incoming D_UPDATE is later, while Label8 and
' ProgressBar1 report progress.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub HOME()
        ' The wait cursor stays up for the whole import and is reset only at the end of the
        ' method.
        Cursor.Current = Cursors.WaitCursor
        Dim i, N As Integer
        N = 0
        Dim DataSet1 As DataSet
        Dim ds43 As DataSet
        Dim ds As DataSet
        Dim tmpD_UpdateDbf As DataSet
        Dim D_Update43 As String = ""
        ' The default upper bound comes from the form-level tmpUpdateTime and is replaced only
        ' when chkDate is ticked.
        Dim D_Update43_1 As String = tmpUpdateTime

        Dim vId As Object
        Dim vD_Update As Object

        'ค้นหาวันที่ Update ล่าสุด
        tmpD_UpdateDbf = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_home ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        ' The lookup filters on FILE_ID '0', which every row this method inserts carries, so
        ' imported rows move the next run's start date forward.
        If tmpD_UpdateDbf.Tables(0).Rows.Count > 0 Then
            ' Only the first eight characters of the latest stamp are kept, followed by six zeros,
            ' so the whole day is included again; e.g. "20240315143000" becomes "20240315000000".
            D_Update43 = tmpD_UpdateDbf.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, fourteen zeros make the lower bound sort before any 14-digit
            ' stamp.
            D_Update43 = "00000000000000"
        End If

        Dim vDbfFile As String
        Dim vWhere As String
        Dim vFieldName As String
        Dim vFieldID As String
        Dim mDupdate As String

        vFieldID = ""
        vDbfFile = ""
        vWhere = ""
        vFieldName = ""
        mDupdate = ""

        ' vImport43 picks which script table supplies the query pieces; both tables are read with
        ' the same columns and the same FILENAME 'HOME' filter.
        If vImport43 = "1" Then
            'ค้นหาฟิล SQL ของผู้ใช้

            DataSet1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'HOME' ")
        Else
            DataSet1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'HOME' ")
        End If

        ' Only the first matching script row is used; when none exists, all five fragments stay
        ' empty strings.
        If DataSet1.Tables(0).Rows.Count > 0 Then
            vFieldID = DataSet1.Tables(0).Rows(0).Item("SQL1")
            vDbfFile = DataSet1.Tables(0).Rows(0).Item("SQl2")
            vWhere = DataSet1.Tables(0).Rows(0).Item("SQl3")
            vFieldName = DataSet1.Tables(0).Rows(0).Item("SQl4")
            mDupdate = DataSet1.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        'ตรวจสอบ
        If chkDate.Checked = True Then
            ' The picker's year is reduced by 543 and the month and day are kept, with 000000
            ' appended for the start of the day; e.g. 25670301 becomes "20240301000000".
            D_Update43 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The end date gets 999999 appended so that the strict less-than in the query still
            ' takes in stamps from that day.
            D_Update43_1 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The query is built by string concatenation as SELECT fields FROM table WHERE condition,
        ' plus a date window on the D_UPDATE expression (start inclusive, end exclusive), with the
        ' SQl4 text appended last. The selected fields must include HID, D_UPDATE and every column
        ' copied below.
        ds43 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vFieldID & " FROM " & vDbfFile & " WHERE " & vWhere & " AND ((" & mDupdate & ") >= '" & D_Update43 & "' AND (" & mDupdate & ") < '" & D_Update43_1 & "')  " & vFieldName & " ")
        If ds43.Tables(0).Rows.Count > 0 Then

            For i = 0 To ds43.Tables(0).Rows.Count - 1
                ' HID is the key used to match the local row, and D_UPDATE decides whether an
                ' existing row is replaced.
                vId = ds43.Tables(0).Rows(i).Item("HID")
                vD_Update = ds43.Tables(0).Rows(i).Item("D_UPDATE")

                ' The incoming HID is quoted into the filter, so the match is made on its text
                ' form.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,D_UPDATE", "m_home ", " WHERE HID = '" & vId & "' ")
                If ds.Tables(0).Rows.Count > 0 Then

                    ' A local row whose D_UPDATE is equal to or later than the incoming one is
                    ' left untouched, but the loop still counts it as imported.
                    If ds.Tables(0).Rows(0).Item("D_UPDATE") < vD_Update Then


                        ' The replacement deletes the old row and then inserts a new one rather
                        ' than updating in place, so any m_home columns not listed in the insert
                        ' lose their old values.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_home ", " WHERE HID = '" & vId & "' ")
                        ' HOSPCODE comes from vHcode, not from the source row. SOISUB and SOIMAIN
                        ' are written as empty strings. USER_REC takes vUSERID, STATUS_AF is '2',
                        ' and FILE_ID is '0'. Values are wrapped in single quotes as they stand.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE," _
                       & "LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL," _
                       & "ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                       "'" & vHcode & "','" & ds43.Tables(0).Rows(i).Item("HID") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("HOUSE_ID") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("HOUSETYPE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("ROOMNO") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("CONDO") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("HOUSE") & "'," & _
                       "''," & _
                       "''," & _
                       "'" & ds43.Tables(0).Rows(i).Item("ROAD") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("VILLANAME") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("VILLAGE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("TAMBON") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("AMPUR") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("CHANGWAT") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("TELEPHONE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("LATITUDE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("LONGITUDE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("NFAMILY") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("LOCATYPE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("VHVID") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("HEADID") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("TOILET") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("WATER") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("WATERTYPE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("GARBAGE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("HOUSING") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("DURABILITY") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("CLEANLINESS") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("VENTILATION") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("LIGHT") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("WATERTM") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("MFOOD") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("BCONTROL") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("ACONTROL") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("CHEMICAL") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("OUTDATE") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                       "'" & vUSERID & "'," & _
                       "'2'," & _
                       "'0' " & _
                       "")


                    End If
                Else
                    ' A new HID is inserted with exactly the same column list and fixed values as
                    ' the replacement branch, so the two inserts must be changed together.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE," _
                      & "LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL," _
                      & "ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                      "'" & vHcode & "','" & ds43.Tables(0).Rows(i).Item("HID") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("HOUSE_ID") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("HOUSETYPE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("ROOMNO") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("CONDO") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("HOUSE") & "'," & _
                      "''," & _
                      "''," & _
                      "'" & ds43.Tables(0).Rows(i).Item("ROAD") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("VILLANAME") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("VILLAGE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("TAMBON") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("AMPUR") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("CHANGWAT") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("TELEPHONE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("LATITUDE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("LONGITUDE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("NFAMILY") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("LOCATYPE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("VHVID") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("HEADID") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("TOILET") & "'," & _
                       "'" & ds43.Tables(0).Rows(i).Item("WATER") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("WATERTYPE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("GARBAGE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("HOUSING") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("DURABILITY") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("CLEANLINESS") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("VENTILATION") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("LIGHT") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("WATERTM") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("MFOOD") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("BCONTROL") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("ACONTROL") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("CHEMICAL") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("OUTDATE") & "'," & _
                      "'" & ds43.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                      "'" & vUSERID & "'," & _
                      "'2'," & _
                      "'0' " & _
                      "")
                End If

                ' N counts every source row visited, including rows skipped because the local copy
                ' was not older.
                N = N + 1
                Me.Label8.Text = "นำเข้าได้ " & N & " รายการ"
                Me.Label8.Refresh()
                ' The bar shows the share of rows done, rounded by CInt; e.g. with 3 rows it shows
                ' 33, then 67, then 100, so it never exceeds the bar's default maximum of 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / (ds43.Tables(0).Rows.Count))
                Me.ProgressBar1.Refresh()

            Next

        End If
        ' The cursor is reset only on a normal finish; an exception anywhere above leaves the wait
        ' cursor in place.
        Cursor.Current = Cursors.Default

    End Sub

End Class
