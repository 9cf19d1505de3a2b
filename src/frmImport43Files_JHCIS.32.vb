' Imports accident records into the local m_accident table by running a query built from stored
' script fragments against a second data source. ACCIDENT first picks a time window. By default
' the window starts at the newest m_accident row already marked FILE_ID '0'; when the date
' checkbox is set, the two pickers supply it instead. It then reads the select, from, where and
' date-expression fragments from one of two script tables, chosen by vImport43. Each returned row
' is matched by SEQ. New rows are inserted, and existing rows are deleted and re-inserted only
' when the incoming D_UPDATE is later. The progress label and bar are repainted row by row on the
' UI thread.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.Compression
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import in one pass and leaves nothing to return; its only outputs are the
    ''' m_accident rows and the form's progress controls.
    ''' </summary>
    Private Sub ACCIDENT()
        Cursor.Current = Cursors.WaitCursor
        ' Counts every fetched source row, whether or not it was written, so the label reports
        ' rows processed rather than rows changed.
        Dim i As Integer = 0

        Dim DtTmp11 As DataSet
        Dim DtTmp22 As DataSet

        Dim sql As String = ""
        ' Upper bound of the window, exclusive. It defaults to the shared tmpUpdateTime value and
        ' is replaced only when the date checkbox is set.
        Dim tmpSelect1 As String = tmpUpdateTime
        ' Rows this import writes always get FILE_ID '0'. Taking the newest of them makes each run
        ' resume from the last imported day.
        DtTmp11 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_accident ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DtTmp11.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters and appends six zeros, so a stored value of the
            ' form YYYYMMDDhhmmss becomes YYYYMMDD000000. The whole last day is therefore fetched
            ' again. This needs D_UPDATE text of at least eight characters, or Substring throws.
            sql = DtTmp11.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With nothing imported yet, the lower bound of fourteen zeros lets every source row
            ' pass the >= test.
            sql = "00000000000000"
        End If

        Dim select_insert As String = ""
        Dim from_insert As String = ""
        Dim where_insert As String = ""
        Dim where_date As String = ""
        Dim order_insert As String = ""
        Dim DtTmp As DataSet

        ' The two script tables hold alternative fragment sets. IFNULL turns a missing SQl3 or
        ' SQl4 into an empty string so it can be concatenated directly.
        If vImport43 = "1" Then
            DtTmp = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'ACCIDENT' ")

        Else
            DtTmp = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'ACCIDENT' ")
        End If
        If DtTmp.Tables(0).Rows.Count > 0 Then
            select_insert = DtTmp.Tables(0).Rows(0).Item("SQL1")
            from_insert = DtTmp.Tables(0).Rows(0).Item("SQl2")
            where_insert = DtTmp.Tables(0).Rows(0).Item("SQl3")
            where_date = DtTmp.Tables(0).Rows(0).Item("SQl4")
            ' The script table's D_UPDATE column holds an SQL expression that is compared with the
            ' window bounds. It is not itself a timestamp.
            order_insert = DtTmp.Tables(0).Rows(0).Item("D_UPDATE")
        End If


        ' A checked date range overrides both bounds. The year taken from each picker's yyyyMMdd
        ' text is reduced by 543 and the month-day digits are kept.
        If chkDate.Checked = True Then
            sql = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                  DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"

            ' Appending six nines to the end day makes any time on that day fall below the
            ' exclusive upper bound.
            tmpSelect1 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                         DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        'Data INSERT
        Dim InsertSQL As String = ""

        ' In this branch SQl3 is the base condition joined by AND to the date range. The other
        ' branch ignores SQl3. In both branches SQl4 is appended directly after the range, so it
        ' must be empty or begin with its own connector or clause.
        If vImport43 = "1" Then
            InsertSQL = " SELECT " & select_insert & " FROM " & from_insert & " WHERE " & _
                        where_insert & " AND ((" & order_insert & ") >= '" & sql & "' AND (" & order_insert & ") < '" & tmpSelect1 & "') " & where_date & " "
        Else
            ' The resulting WHERE clause has the form (expr) >= 'lower' AND (expr) < 'upper',
            ' followed by SQl4 text.
            InsertSQL = " SELECT " & select_insert & " FROM " & from_insert & " WHERE  ((" & order_insert & ") >= '" & sql & "' AND (" & order_insert & ") < '" & tmpSelect1 & "') " & where_date & "  "
        End If


        ' The source query goes through ClsBusiness2, while every lookup and write on m_accident
        ' goes through ClsBusiness or ClsBusinessEntity.
        DtTmp22 = ClsBusiness2.Lc_Business2.SELECT_SQL(InsertSQL)
        If DtTmp22.Tables(0).Rows.Count > 0 Then
            Dim tmpUpdate1 As String
            Dim tmpDupdate1 As String
            ' The fragments must yield columns named SEQ, D_UPDATE and every column read in the
            ' inserts, or Item throws.
            For a As Integer = 0 To DtTmp22.Tables(0).Rows.Count - 1
                tmpUpdate1 = ""
                tmpDupdate1 = ""
                'SEQ
                If IsDBNull(DtTmp22.Tables(0).Rows(a).Item("SEQ")) = False Then
                    ' A null SEQ becomes an empty string, so the lookup below then matches rows
                    ' whose SEQ is empty.
                    tmpUpdate1 = DtTmp22.Tables(0).Rows(a).Item("SEQ")
                Else
                    tmpUpdate1 = ""
                End If

                'D_UPDATE
                If IsDBNull(DtTmp22.Tables(0).Rows(a).Item("D_UPDATE")) = False Then
                    ' The incoming D_UPDATE is kept as text for the freshness comparison.
                    tmpDupdate1 = Convert.ToString(DtTmp22.Tables(0).Rows(a).Item("D_UPDATE"))
                Else
                    tmpDupdate1 = ""
                End If

                Dim Dtc As DataSet
                ' SEQ is used as the row identity. Only the first matching row is consulted.
                Dtc = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", _
                                                            "m_accident", _
                                                            " WHERE SEQ = '" & tmpUpdate1 & "' ")

                'เพิ่มใหม่/ทับเดิม
                If Dtc.Tables(0).Rows.Count > 0 Then

                    ' An existing row is replaced only when its stored D_UPDATE compares lower
                    ' than the incoming value. Equal or newer rows are left as they are but still
                    ' counted.
                    If Dtc.Tables(0).Rows(0).Item("D_UPDATE") < tmpDupdate1 Then

                        ' The replacement is a delete followed by a full insert rather than an
                        ' update, so every column is rewritten from the source row.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", _
                                                        " WHERE SEQ = '" & tmpUpdate1 & "' ")

                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID rather than from
                        ' the source row. STATUS_AF is fixed at '2' and FILE_ID at '0', which
                        ' feeds the resume point read at the top of the method.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table( _
                                                          " m_accident " & _
                                                        "(HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE," & _
                                                        "TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY," & _
                                                        "STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT," & _
                                                        "D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                          "'" & vHcode & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("PID") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("SEQ") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("DATETIME_SERV") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("DATETIME_AE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AETYPE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AEPLACE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("TYPEIN_AE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("TRAFFIC") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("VEHICLE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("ALCOHOL") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("NACROTIC_DRUG") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("BELT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("HELMET") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AIRWAY") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("STOPBLEED") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("SPLINT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("FLUID") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("URGENCY") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_EYE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_SPEAK") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_MOVEMENT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("D_UPDATE") & "','" & _
                                                          vUSERID & "','" & _
                                                          "2'," & _
                                                          "'0' " & _
                                                         "")
                    End If
                Else
                    ' A SEQ not yet present gets the same insert as the replacement path, with the
                    ' same fixed HOSPCODE, USER_REC, STATUS_AF and FILE_ID values.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table( _
                                                          " m_accident " & _
                                                        "(HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE," & _
                                                        "TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY," & _
                                                        "STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT," & _
                                                        "D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                          "'" & vHcode & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("PID") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("SEQ") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("DATETIME_SERV") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("DATETIME_AE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AETYPE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AEPLACE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("TYPEIN_AE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("TRAFFIC") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("VEHICLE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("ALCOHOL") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("NACROTIC_DRUG") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("BELT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("HELMET") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("AIRWAY") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("STOPBLEED") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("SPLINT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("FLUID") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("URGENCY") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_EYE") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_SPEAK") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("COMA_MOVEMENT") & "','" & _
                                                          DtTmp22.Tables(0).Rows(a).Item("D_UPDATE") & "','" & _
                                                          vUSERID & "','" & _
                                                          "2'," & _
                                                          "'0' " & _
                                                         "")
                End If
                ' Incremented after either branch, including the skip case.
                i += 1
                Label8.Text = "นำเข้าได้ " & i & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done. For example, the third of eight rows gives 300 / 8 =
                ' 37.5, which CInt rounds to 38, and the last row always gives 100. Refresh forces
                ' a repaint because the loop never yields to the message loop.
                ProgressBar1.Value = CInt(((a + 1) * 100) / DtTmp22.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next

        End If

        ' The wait cursor set at entry is restored only when the method reaches this line.
        Cursor.Current = Cursors.Default

    End Sub

End Class
