' Copies NCD screening rows from the database reached through ClsBusiness2 into the local
' m_ncdscreen table reached through ClsBusiness, reporting progress on the form. It first picks a
' date window: it resumes from the newest row this routine stored, or uses the two date pickers
' when chkDate is ticked. For each screening summary id in that window, it builds a query from a
' stored script row and copies the returned rows. Rows are matched on SEQ and PID. Each is
' inserted when new, or deleted and re-inserted when the source D_UPDATE is later.
Imports System.Data.SqlClient



Imports System.IO.Ports
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports Microsoft.Win32

Imports DPUruNet


Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the UI thread, so the wait cursor, the label and the progress bar are
    ''' refreshed by hand inside the loops.
    ''' </summary>
    Private Sub NCDSCREEN_XP()

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor


        Dim Lds, Lds2 As DataSet

        Dim z As Integer = 0

        Dim tmpDateStart As String = ""
        Dim tmpDateEnd As String = tmpUpdateTime

        ' Rows this routine inserts carry FILE_ID '0', so the newest such D_UPDATE marks how far
        ' an earlier run got.
        Lds2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_ncdscreen ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Lds2.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters of the stored D_UPDATE text as the lower bound.
            ' This is compared as a string against 14-character DATE_FORMAT values, so a shorter
            ' prefix such as "20240315" sorts before every time on that day.
            tmpDateStart = Lds2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8)
        Else
            ' With nothing imported yet, "00000000" sorts below every formatted screen_date, so
            ' every screening row up to tmpDateEnd qualifies.
            tmpDateStart = "00000000"
        End If

        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year and appends its MMdd. For example, a picker
            ' year of 2567 with 0315 gives "20240315".
            tmpDateStart = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
            tmpDateEnd = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        End If


        Lds = New DataSet
        ' Rows come back ordered by screen_date and screen_time, so records are copied in
        ' chronological order.
        Lds = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT person_dmht_screen_summary_id FROM person_dmht_risk_screen_head  " _
                                                   & " WHERE DATE_FORMAT(screen_date,'%Y%m%d%H%i%s') >= '" & tmpDateStart & "' " _
                                                   & " AND DATE_FORMAT(screen_date,'%Y%m%d%H%i%s') <= '" & tmpDateEnd & "' " _
                                                   & " ORDER BY screen_date,screen_time ")
        If Lds.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0
            Dim i As Integer

            For i = 0 To Lds.Tables(0).Rows.Count - 1

                Dim tmpPID, tmpSeq, tmpD_Update As Object
                Dim tmpWhere As String = ""

                ' tmpWhere first holds the raw id, then is rewritten as a condition on alias p1.
                ' The FROM text loaded from the script table must therefore define p1.
                tmpWhere = Lds.Tables(0).Rows(i)("person_dmht_screen_summary_id")

                tmpWhere = " p1.person_dmht_screen_summary_id = '" & SqlText(tmpWhere) & "'"


                Dim T1, T2, t3, t4, tmpT5 As String
                T1 = ""
                T2 = ""
                t3 = ""
                t4 = ""
                tmpT5 = ""

                Dim Lds3 As DataSet
                ' vImport43 = "1" reads the script from l_script_43_p1, and any other value reads
                ' from l_script_43_p2. Both use the same NCDSCREEN row key.
                If ModVariable.vImport43 = "1" Then
                    ' The script row is re-read for every summary id, even though its key does not
                    ' depend on the loop.
                    Lds3 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'NCDSCREEN' ")
                Else
                    Lds3 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NCDSCREEN' ")
                End If

                ' If no script row exists, T1 and T2 stay empty strings when the query below is
                ' built.
                If Lds3.Tables(0).Rows.Count > 0 Then
                    T1 = Lds3.Tables(0).Rows(0)("SQL1")
                    T2 = Lds3.Tables(0).Rows(0)("SQl2")
                    t3 = Lds3.Tables(0).Rows(0)("SQl3")
                    t4 = Lds3.Tables(0).Rows(0)("SQl4")
                    tmpT5 = Lds3.Tables(0).Rows(0)("D_UPDATE")
                End If

                Dim Lds1 As DataSet
                ' SQL1 supplies the select list and SQl2 supplies the FROM text. The select list
                ' must return SEQ, PID, D_UPDATE and every column copied into m_ncdscreen below.
                Lds1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & T1 & " FROM " & T2 _
                                & " WHERE " & tmpWhere & "   ")

                If Lds1.Tables(0).Rows.Count > 0 Then
                    Dim k As Integer
                    For k = 0 To Lds1.Tables(0).Rows.Count - 1

                        tmpSeq = Lds1.Tables(0).Rows(k)("SEQ")
                        tmpPID = Lds1.Tables(0).Rows(k)("PID")
                        tmpD_Update = Lds1.Tables(0).Rows(k)("D_UPDATE")
                        Dim Lds11 As DataSet
                        ' SEQ together with PID identifies an existing local record.
                        Lds11 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_ncdscreen", " WHERE SEQ = '" & SqlText(tmpSeq) & "' AND PID = '" & SqlText(tmpPID) & "' ")
                        If Lds11.Tables(0).Rows.Count > 0 Then
                            ' Replaces the record only when the stored D_UPDATE is earlier than
                            ' the source value. An equal or later stored value leaves the local
                            ' row untouched.
                            If Lds11.Tables(0).Rows(0)("D_UPDATE") < tmpD_Update Then
                                ' The old row is deleted before the insert, so the pair never
                                ' appears twice in m_ncdscreen.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_ncdscreen", " WHERE SEQ = '" & SqlText(tmpSeq) & "' AND PID = '" & SqlText(tmpPID) & "' ")
                                ' Writes the local hospital code and current user instead of
                                ' source values, STATUS_AF '2', and FILE_ID '0', which the
                                ' start-date query above looks for.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                  "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(Lds1.Tables(0).Rows(k)("PID")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SEQ")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DATE_SERV")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SERVPLACE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SMOKE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("ALCOHOL")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DMFAMILY")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("HTFAMILY")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("WEIGHT")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("HEIGHT")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("WAIST_CM")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SBP_1")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DBP_1")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SBP_2")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DBP_2")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("BSLEVEL")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("BSTEST")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SCREENPLACE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("PROVIDER")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("D_UPDATE")) & "','" & SqlText(ModVariable.vUSERID) & "','2','0' " & "")

                            End If

                        Else
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                      "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(Lds1.Tables(0).Rows(k)("PID")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SEQ")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DATE_SERV")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SERVPLACE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SMOKE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("ALCOHOL")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DMFAMILY")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("HTFAMILY")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("WEIGHT")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("HEIGHT")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("WAIST_CM")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SBP_1")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DBP_1")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SBP_2")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("DBP_2")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("BSLEVEL")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("BSTEST")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("SCREENPLACE")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("PROVIDER")) & "','" & SqlText(Lds1.Tables(0).Rows(k)("D_UPDATE")) & "','" & SqlText(ModVariable.vUSERID) & "','2','0' " & "")
                        End If

                        ' z counts every source row visited, including rows skipped because the
                        ' local copy was not older.
                        z = z + 1
                        Label8.Text = "นำเข้าได้ " & z & " รายการ"
                        Label8.Refresh()

                    Next

                End If

                ' Progress advances once per summary id. For example, the 3rd of 8 ids gives
                ' CInt(300 / 8) = CInt(37.5) = 38, and the last id always gives 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / Lds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next



        End If




        ' Restores the normal cursor once all summary ids have been processed.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub


End Class
