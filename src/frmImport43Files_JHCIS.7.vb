' Copies house records from the source database into the local m_home table, one source house at a
' time. The start of the import window is the date of the newest m_home row with FILE_ID '0',
' unless the user picks a date range. A stored script row supplies the per-house SELECT. Each
' returned row is written to m_home only if it is new, or newer than the copy already stored. The
' rows it writes carry FILE_ID '0', so each run moves the start date used by the next run.
Option Strict Off
Option Explicit On

Imports DPUruNet
Imports MySql.Data.MySqlClient
Imports Webcam_Capture
Imports System.Math

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports houses whose house.last_update falls in the chosen window, showing a running count
    ''' in Label8 and per-house progress in ProgressBar1.
    ''' </summary>
    Private Sub HOME2()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim icount As Integer = 0

        Dim d_str As String = ""
        ' The upper bound defaults to tmpUpdateTime; it is replaced only when the date range
        ' checkbox is ticked.
        Dim d_end As String = tmpUpdateTime

        ' The newest D_UPDATE among rows this routine wrote (FILE_ID '0') marks where the previous
        ' import stopped.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_home ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds2.Tables(0).Rows.Count > 0 Then
            ' Only the first eight characters are kept, and the time is reset to midnight. For
            ' example, "20240115103000" becomes "20240115000000", so that whole day is read again.
            ' A D_UPDATE shorter than eight characters makes Substring throw.
            d_str = ds2.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' All zeros is a sentinel meaning no earlier import exists; it selects the unfiltered
            ' query below.
            d_str = "00000000000000"
        End If
        If chkDate.Checked = True Then
            ' The picker's year is reduced by 543 before the bounds are built. For example, a
            ' formatted value of "25670301" gives "20240301000000". The subtraction binds before
            ' the concatenation, so the whole year is adjusted.
            d_str = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' Appending "999999" makes the upper bound sort after every time of that day, so the
            ' range includes the end date in full.
            d_end = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ds = New DataSet
        ' The sentinel start date skips the date filter entirely and loads every house.
        If d_str = "00000000000000" Then
            ' The LEFT JOIN keeps houses with no persons (count 0), and the HAVING clause drops
            ' houses linked to 1000 or more person rows.
            ds = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT h.house_id,count(p.house_id) FROM house h " & _
                                       "LEFT OUTER JOIN person p on p.house_id = h.house_id " & _
                                       "GROUP BY h.house_id HAVING count(p.house_id) < 1000 ")
        Else
            ' Both bounds are fixed-width 14-digit strings, so comparing them as text against the
            ' formatted last_update gives the same order as comparing the dates.
            ds = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT h.house_id,count(p.house_id) FROM house h " & _
                                       "LEFT OUTER JOIN person p on p.house_id = h.house_id " & _
                                       " WHERE DATE_FORMAT(h.last_update ,'%Y%m%d%H%i%s') >= '" & d_str & "' " & _
                                       " AND DATE_FORMAT(h.last_update ,'%Y%m%d%H%i%s') <= '" & d_end & "'" & _
                                       " GROUP BY h.house_id HAVING count(p.house_id) < 1000 ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            ' Each source house runs its own import query, so the progress bar advances per house
            ' rather than per imported row.
            For k2 As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim vv_SQL1 As String = ds.Tables(0).Rows(k2).Item("house_id")
                ' The house_id value is quoted into a condition on alias h, so the stored script
                ' must expose the house table under that alias.
                vv_SQL1 = " h.house_id = '" & vv_SQL1 & "'"

                Dim vSQL1 As String = ""
                Dim vSQL2 As String = ""
                Dim vSQL3 As String = ""
                Dim vSQL4 As String = ""
                Dim v_D_UPDATE As String = ""
                Dim ds3 As DataSet
                ' vImport43 decides which script table supplies the HOME query; both are read the
                ' same way. The lookup is repeated for every house.
                If vImport43 = "1" Then
                    ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'HOME' ")
                Else
                    ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'HOME' ")
                End If
                ' If no script row exists, all four SQL parts stay empty and the composed
                ' statement below has no select list or table.
                If ds3.Tables(0).Rows.Count > 0 Then
                    vSQL1 = ds3.Tables(0).Rows(0).Item("SQL1")
                    vSQL2 = ds3.Tables(0).Rows(0).Item("SQl2")
                    vSQL3 = ds3.Tables(0).Rows(0).Item("SQl3")
                    vSQL4 = ds3.Tables(0).Rows(0).Item("SQl4")
                    v_D_UPDATE = ds3.Tables(0).Rows(0).Item("D_UPDATE")
                End If

                ' The composed query is SELECT SQL1 FROM SQL2 WHERE SQL3 AND house condition,
                ' followed by SQL4. SQL3 must therefore be a non-empty condition, and SQL4 can
                ' only add clauses that may follow a WHERE. The result must include HID, D_UPDATE
                ' and every column read in the inserts below.
                Dim ds5 As DataSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vSQL1 & _
                                          " FROM " & vSQL2 & _
                                          " WHERE " & vSQL3 & _
                                          " AND " & vv_SQL1 & _
                                          "  " & vSQL4 & " ")
                If ds5.Tables(0).Rows.Count > 0 Then
                    For i5 As Integer = 0 To ds5.Tables(0).Rows.Count - 1
                        ' HID is the key used to match a source row against the existing m_home
                        ' rows.
                        Dim v_HID As Object = ds5.Tables(0).Rows(i5).Item("HID")
                        Dim vD_UPDATE As Object = ds5.Tables(0).Rows(i5).Item("D_UPDATE")

                        ' The local copy is looked up by HID only, with no HOSPCODE condition.
                        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("HID,D_UPDATE", "m_home ", " WHERE HID = '" & v_HID & "' ")
                        If ds3.Tables(0).Rows.Count > 0 Then
                            ' With Option Strict Off, this compares the two values late-bound. A
                            ' row is replaced only when the stored D_UPDATE is strictly older; an
                            ' equal or newer stored row is left alone.
                            If ds3.Tables(0).Rows(0).Item("D_UPDATE") < vD_UPDATE Then
                                ' The old row is deleted first, so the insert that follows does
                                ' not duplicate the HID.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_home ", " WHERE HID = '" & v_HID & "' ")

                                ' HOSPCODE comes from vHcode and USER_REC from vUSERID. SOISUB and
                                ' SOIMAIN are always written empty, STATUS_AF is '2', and FILE_ID
                                ' is '0', which makes this row count toward the next run's start
                                ' date. Values are placed inside quotes as plain text.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)" _
                                                          , "'" & vHcode & "','" & ds5.Tables(0).Rows(i5).Item("HID") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("HOUSE_ID") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("HOUSETYPE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("ROOMNO") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("CONDO") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("HOUSE") & "'," _
                                                            & "''," _
                                                            & "''," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("ROAD") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("VILLANAME") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("VILLAGE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("TAMBON") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("AMPUR") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("CHANGWAT") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("TELEPHONE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("LATITUDE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("LONGITUDE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("NFAMILY") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("LOCATYPE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("VHVID") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("HEADID") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("TOILET") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("WATER") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("WATERTYPE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("GARBAGE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("HOUSING") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("DURABILITY") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("CLEANLINESS") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("VENTILATION") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("LIGHT") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("WATERTM") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("MFOOD") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("BCONTROL") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("ACONTROL") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("CHEMICAL") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("OUTDATE") & "'," _
                                                            & "'" & ds5.Tables(0).Rows(i5).Item("D_UPDATE") & "'," _
                                                            & "'" & vUSERID & "'," _
                                                            & "'2'," _
                                                            & "'0' " _
                                                            & "")
                            End If
                        Else
                            ' A HID not yet in m_home is inserted with the same column list and
                            ' fixed values as the replacement branch.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_home (HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)" _
                                              , "'" & vHcode & "','" & ds5.Tables(0).Rows(i5).Item("HID") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("HOUSE_ID") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("HOUSETYPE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("ROOMNO") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("CONDO") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("HOUSE") & "'," _
                                                & "''," _
                                                & "''," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("ROAD") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("VILLANAME") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("VILLAGE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("TAMBON") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("AMPUR") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("CHANGWAT") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("TELEPHONE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("LATITUDE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("LONGITUDE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("NFAMILY") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("LOCATYPE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("VHVID") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("HEADID") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("TOILET") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("WATER") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("WATERTYPE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("GARBAGE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("HOUSING") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("DURABILITY") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("CLEANLINESS") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("VENTILATION") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("LIGHT") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("WATERTM") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("MFOOD") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("BCONTROL") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("ACONTROL") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("CHEMICAL") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("OUTDATE") & "'," _
                                                & "'" & ds5.Tables(0).Rows(i5).Item("D_UPDATE") & "'," _
                                                & "'" & vUSERID & "'," _
                                                & "'2'," _
                                                & "'0' " _
                                                & "")
                        End If
                        ' The counter rises for every source row, including rows skipped because
                        ' the stored copy was not older. The label therefore shows rows processed,
                        ' not rows written.
                        icount += 1
                        Label8.Text = "นำเข้าได้ " & icount & " รายการ"
                        Label8.Refresh()
                    Next
                End If

                ' Progress is the share of houses finished. For example, with 3 houses, 100/3
                ' gives 33 and 200/3 gives 67 after rounding by CInt, and the last house gives
                ' exactly 100.
                ProgressBar1.Value = CInt(((k2 + 1) * 100) / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        ' The wait cursor set at entry is restored only when the loop finishes normally.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
