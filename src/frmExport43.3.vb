' Builds the staging data for a file export: the Prepare button handler checks its preconditions,
' refreshes the send_* staging tables from the matching m_* master tables, normalises lab, drug
' and diagnosis values, and then fills ListView1 with one row count per table listed in l_table43.
' Person rows come first because home, card and address rows, and the FILE_ID flags in update
' mode, are chosen through PID and HID values already in send_person. The steps share state
' through the database tables, the FILE_ID and STATUS_AF columns, the strDate_Send variable and
' the form's option buttons, date pickers and labels. When the handler finishes, cmdSave is
' enabled, cmdSend is enabled when TextBox1 has text, and the file and row totals are left in
' tmpAmountFile and tmpAmount.
Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    Private Sub cmdPrepare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepare.Click
        Dim dsPid As DataSet
        Dim dsCID As DataSet
        Dim dsNHSO As DataSet

        Dim i As Integer
        Dim J As Integer
        Dim PERSON_USE As String

        ' The sender's CID found for vPROVIDER_ID is required: an empty result stops the handler
        ' before any table changes, and the value is later written into each PERSON
        ' data-correction record.
        Dim vProvider As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If vProvider = "" Then
            MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากผู้ส่งไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' MySQL_Sysdate text has 543 taken off its first four characters and its next four
        ' characters (month and day) appended, so a value starting "25670315" gives "20240315", an
        ' eight-character date that can be compared as a string with DATE_SERV.
        Dim cYear As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' Any service row not marked '8' whose DATE_SERV is later than today's date string stops
        ' preparation before any staging table is touched.
        Dim dsErr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service", " WHERE STATUS_AF <> '8' AND DATE_SERV > '" & cYear & "'")
        If dsErr.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากมีข้อมูลบริการที่เกินปัจจุบัน?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' At least one of the All, Update or New options must be chosen; the option picked later
        ' decides how each table's row count is filtered.
        If optAll.Checked = False And optUpdate.Checked = False And _
           optNew.Checked = False Then
            MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            Exit Sub
        Else
            ' Clearing send_person needs a Yes answer. Once it is empty, every person not marked
            ' '8' is copied again at the insert step below, so the rebuild can take several
            ' minutes.
            If chkClearPerson.Checked = True Then
                If MessageBox.Show("คุณต้องการ Clear การส่ง Person ใหม่หมด ใช่หรือไม่? อาจใช้เวลานานหลายนาที!!!", vProgram, _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    Cursor.Current = Cursors.WaitCursor
                    ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("send_person")
                    Cursor.Current = Cursors.Default
                End If
            End If

            ' The list is cleared here so that item index f, added later, matches row f of
            ' l_table43; the running total relies on this.
            ListView1.Items.Clear()
            Dim frptAmount As Integer = 0
            Dim strDate_Send As String = ""
            Label4.Text = "กำลังจัดเตรียมข้อมูล..."
            Cursor.Current = Cursors.WaitCursor

            Label4.Text = "กำลังจัดเตรียมข้อมูล...PERSON"
            Label4.Refresh()
            ' Staging rows whose D_UPDATE is older than the master row are marked '7'. IFNULL with
            ' fourteen zeros makes a staging row with no stamp always count as older, so it is
            ' refreshed too.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN m_person B ON(A.PID = B.PID)", _
                                            "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")

            ' Stale ('7') and '0' rows are deleted before the insert, so the insert brings them
            ' back with the master's current values.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '7' ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '0' ")
            ' Copies every master person not marked '8' whose PID has no staging row other than
            ' one marked '8'; PIDs already staged are not duplicated.
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", " WHERE PID NOT IN(SELECT PID FROM send_person WHERE STATUS_AF <> '8' ) AND STATUS_AF <> '8'")
            ' Removing '8' rows after the insert leaves send_person holding only rows with other
            ' statuses.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '8' ")

            ' Finds CIDs that occur on more than one staging row, for example two PIDs sharing one
            ' CID.
            dsCID = ClsBusiness.Lc_Business.SELECT_TABLE("CID,COUNT(*)", "send_person", " GROUP BY CID HAVING COUNT(*) > 1")
            If dsCID.Tables(0).Rows.Count > 0 Then
                For b = 0 To dsCID.Tables(0).Rows.Count - 1
                    ' Deletes every row with the repeated CID, not just the extra copies, so
                    ' neither of two PIDs sharing a CID stays in send_person; single quotes are
                    ' doubled for the SQL literal.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE CID = '" & Replace(dsCID.Tables(0).Rows(b)("CID").ToString, "'", "''") & "' ")
                Next
            End If

            ' For each master person marked '8', a PERSON record is added to m_data_correct unless
            ' one with the same text already exists, so running Prepare again adds no duplicates.
            dsPid = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person", " WHERE STATUS_AF = '8'")
            If dsPid.Tables(0).Rows.Count > 0 Then
                For jPID = 0 To dsPid.Tables(0).Rows.Count - 1
                    Dim Pid As String = dsPid.Tables(0).Rows(jPID)("PID")
                    ' Same year shift as above, but ten characters are kept after the year, giving
                    ' a fourteen-character stamp such as "20240315142530", the width that the
                    ' D_UPDATE comparisons use.
                    Dim vD_update As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    ' The record text is built from vHcode, the PID and the sender CID, with '#'
                    ' characters around each key and value; the exact string is also the lookup
                    ' key in the existence check below.
                    Dim vDATA_CORRECT As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & Pid & "#,#EDITOR_CID#:#" & vProvider & "#}"

                    ' Matching is on the full DATA_CORRECT text and TABLENAME 'PERSON', so a
                    ' change in vHcode or in the sender CID produces a new record for the same
                    ' PID.
                    Dim cs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_CORRECT", " m_data_correct ", " WHERE DATA_CORRECT = '" & Replace(vDATA_CORRECT, "'", "''") & "' AND TABLENAME = 'PERSON' ")
                    If cs.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", _
                                                        "'" & vHcode & "','PERSON','" & Replace(vDATA_CORRECT, "'", "''") & "','" & vD_update & "','1'")
                    End If
                Next
            End If

            Label4.Text = "กำลังจัดเตรียมข้อมูล...HOME"
            Label4.Refresh()
            ' Home rows use the same mark-stale, delete and re-copy steps as persons, joined on
            ' HID instead of PID.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_home A JOIN m_home B ON(A.HID = B.HID)", "A.STATUS_AF = '7'", _
                                            " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")

            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_home", " WHERE STATUS_AF = '7' ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_home", " WHERE STATUS_AF = '0' ")
            ' The master filter here does not exclude '8' rows, and no '8' delete follows, so home
            ' rows marked '8' can stay in send_home.
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_home", "m_home", " WHERE HID NOT IN(SELECT HID FROM send_home WHERE STATUS_AF <> '8' )")

            Label4.Text = "กำลังจัดเตรียมข้อมูล...CARD"
            Label4.Refresh()
            ' Card rows follow the same steps joined on PID; as with homes, '8' rows are not
            ' filtered out of the copy.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_card A JOIN m_card B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", _
                                            " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")

            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_card", " WHERE STATUS_AF = '7' ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_card", " WHERE STATUS_AF = '0' ")
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_card", "m_card", " WHERE PID NOT IN(SELECT PID FROM send_card WHERE  STATUS_AF <> '8' )")

            Label4.Text = "กำลังจัดเตรียมข้อมูล...ADDRESS"
            Label4.Refresh()
            ' Address rows are marked stale the same way, but here rows marked '8' and '7' are
            ' deleted, while '0' rows stay.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_address A JOIN m_address B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", _
                                            " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")

            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_address", " WHERE STATUS_AF = '8' ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_address", " WHERE STATUS_AF = '7' ")
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_address", "m_address", " WHERE PID NOT IN(SELECT PID FROM send_address WHERE STATUS_AF <> '8' )")

            Label4.Text = "กำลังจัดเตรียมข้อมูล...LABFU"
            Label4.Refresh()
            ' LabFUdata runs before the m_labfu updates below, which work on whatever rows are in
            ' m_labfu after that call.
            Call LabFUdata()

            ' Fills an empty LAB_CODE with LABTEST and leaves existing codes alone.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LAB_CODE = LABTEST", " IFNULL(LAB_CODE,'') = '' ")

            ' LABRESULT2 is reset to LABRESULT whenever they differ, so each run starts again from
            ' the raw result and the mappings below must come after this statement.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = LABRESULT ", _
                                    " IFNULL(LABRESULT2,'') = '' OR  IFNULL(LABRESULT2,'') <>  LABRESULT ")

            ' For tests whose code has SEND43 = '1' in l_labprice, text results become numbers:
            ' Infinity and Negative become 0.00 here and in the next statement.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 0.00 ", _
                                    " LABRESULT2 LIKE 'Infinity%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 0.00 ", _
                                    " LABRESULT2 LIKE 'Negative%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")

            ' Trace becomes 1.00 and, in the next statement, Positive becomes 2.00; matching uses
            ' LIKE with a trailing %, so "Positive ++" is also caught.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 1.00 ", _
                                    " LABRESULT2 LIKE 'Trace%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 2.00 ", _
                                    " LABRESULT2 LIKE 'Positive%' AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )   ")

            ' Commas are stripped before the numeric comparison, so "1,250" is read as 1250 and
            ' capped at 999.00.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 999.00 ", _
                                   " REPLACE(LABRESULT2,',','') >= 1000 AND LABTEST IN(SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(SEND43,'') = '1' )  ")

            ' Any result with no digit at all, for any test, becomes '0.00', whatever mapping
            ' applies above.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = '0.00' ", _
                       " LABRESULT NOT REGEXP '[0-9]' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 0.00 ", _
                                   " LABTEST = '0440204' AND LABRESULT2 = '0.00'  ")

            ' For test 0440204, a value above 0 and below 30 becomes 1.00; 12.5 becomes 1.00.
            ' LABRESULT2+0 makes MySQL compare the text as a number.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 1.00 ", _
                                   " LABTEST = '0440204' AND (LABRESULT2+0 > 0.00 AND LABRESULT2+0 < 30)  ")

            ' Values of 30 or more for the same test become 2.00, so 45 becomes 2.00. This runs
            ' after the 1.00 step, and 1.00 is below 30, so the two steps never act on the same
            ' row.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABRESULT2 = 2.00 ", _
                                   " LABTEST = '0440204' AND LABRESULT2+0 >= 30 ")


            Label4.Text = "กำลังจัดเตรียมข้อมูล...DRUG_OPD"
            Label4.Refresh()
            ' A NULL CHARGEITEM is turned into an empty string; rows that already have a value are
            ' not changed.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "CHARGEITEM = '' ", _
                                   " CHARGEITEM IS NULL ")

            ' Update mode marks the rows to send with FILE_ID = '1' instead of deleting rows
            ' outside the chosen date range.
            If optUpdate.Checked = True Then
                ' Every person is reset to FILE_ID '0' first, so only persons matched in this run
                ' end up flagged.
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("send_person", " FILE_ID = '0' ")
                Dim dsTABLE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,DATE_SEND,PERSON_USE", "l_table43", " ORDER BY m_TABLE")
                If dsTABLE.Tables(0).Rows.Count > 0 Then
                    For n = 0 To dsTABLE.Tables(0).Rows.Count - 1
                        Dim vMtable As String = "m_" & dsTABLE.Tables(0).Rows(n)("M_TABLE").ToString.ToLower
                        ' DATE_SEND holds a column name or a SUBSTR expression. It is given the B
                        ' alias of the joined table, so "SUBSTR(DATE_SERV,1,8)" becomes
                        ' "SUBSTR(B.DATE_SERV,1,8)" and "DATE_SERV" becomes "B.DATE_SERV".
                        If dsTABLE.Tables(0).Rows(n)("DATE_SEND").ToString.Contains("SUBSTR") = True Then
                            strDate_Send = dsTABLE.Tables(0).Rows(n)("DATE_SEND").ToString.Replace("SUBSTR(", "SUBSTR(B.")
                        Else
                            strDate_Send = "B." & dsTABLE.Tables(0).Rows(n)("DATE_SEND")
                        End If
                        PERSON_USE = dsTABLE.Tables(0).Rows(n)("PERSON_USE")

                        ' Tables for persons, homes and community activity are not joined here;
                        ' only tables whose PERSON_USE is "1" can flag persons.
                        If vMtable <> "m_person" And vMtable <> "m_home" And _
                            vMtable <> "m_community_activity" Then
                            If vMtable = "m_service" Then
                                ' Both branches add missing m_person rows and then flag persons. A
                                ' person is flagged when its own D_UPDATE is in the range and it
                                ' is not marked '8', or when it has a row in this table, not
                                ' marked '8', whose send date or D_UPDATE is in the range.
                                If PERSON_USE = "1" Then
                                    ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", "  WHERE  PID NOT IN(SELECT PID FROM send_person) ")
                                    ' Each picker date is turned into eight digits with 543 taken
                                    ' off the year, so 25670301 gives 20240301. D_UPDATE is
                                    ' bounded by date & "000000" and date & "999999" to cover
                                    ' whole days of fourteen-character stamps.
                                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN " & vMtable & " B ON(A.PID = B.PID)", " A.FILE_ID = '1' ", _
                                                                    " ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    "999999) AND A.STATUS_AF <> '8') OR (((" & strDate_Send & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate_Send & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    ") OR (B.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND B.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND B.STATUS_AF <> '8' )")
                                End If
                            Else
                                If PERSON_USE = "1" Then
                                    ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", "  WHERE  PID NOT IN(SELECT PID FROM send_person) ")
                                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN " & vMtable & " B ON(A.PID = B.PID)", " A.FILE_ID = '1' ", _
                                                                    " ((A.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    "000000 AND A.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    "999999) AND A.STATUS_AF <> '8') OR (((" & strDate_Send & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate_Send & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                    ") OR (B.D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND B.D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND B.STATUS_AF <> '8' )")
                                End If
                            End If
                        End If
                    Next
                End If

                ' Copies homes updated in the range (not marked '8') or used by any staged person,
                ' skipping HIDs already in send_home; the flags are then reset and set again from
                ' flagged persons only.
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_home", "m_home", "  WHERE (((D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR HID IN(SELECT HID FROM send_person)) AND HID NOT IN(SELECT HID FROM send_home) ")
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("send_home", " FILE_ID = '0' ")
                ' Only homes linked to a person with FILE_ID '1' are flagged; homes copied only
                ' because of the date range keep '0'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_home", " FILE_ID = '1' ", " HID IN(SELECT HID FROM send_person WHERE FILE_ID = '1') ")

                ' Card rows get the same copy, reset and flag steps as homes, linked by PID to
                ' flagged persons.
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_card", "m_card", " WHERE (((D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM send_person)) AND PID NOT IN(SELECT PID FROM send_card)")
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("send_card", " FILE_ID = '0' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_card", " FILE_ID = '1' ", _
                                                    " PID IN(SELECT PID FROM send_person WHERE FILE_ID = '1') ")

                ' Address rows are handled the same way as cards.
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_address", "m_address", " WHERE (((D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999) AND STATUS_AF <> '8') OR PID IN(SELECT PID FROM send_person)) AND PID NOT IN(SELECT PID FROM send_address)")
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("send_address", " FILE_ID = '0' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_address", " FILE_ID = '1' ", _
                                                    " PID IN(SELECT PID FROM send_person WHERE FILE_ID = '1') ")
            End If

            Label4.Text = "กำลังถอดรหัสข้อมูล...PERSON"
            Label4.Refresh()
            ' Staging persons with a 13-character CID take NAME, LNAME and CID from the n_oppp row
            ' whose F1 equals the PID; CID is F3 followed by F2.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN n_oppp B ON(A.PID = B.F1) ", "A.NAME = B.F5,A.LNAME = B.F4,CID = CONCAT(B.F3,B.F2)", _
                                            " LENGTH(CID) = 13 ")

            ' Rows whose CID is longer than 30 characters are passed through ModEnCrypt.Decode one
            ' by one.
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,CID,NAME,LNAME", "send_person", "WHERE (IFNULL(CID,'') <> '') AND (LENGTH(CID) > 30)")
            If ds2.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds2.Tables(0).Rows.Count - 1
                    Dim vPid As String = ds2.Tables(0).Rows(i)("PID")
                    Dim vCid As String = ""
                    Dim vName As String = ""
                    Dim vLName As String = ""

                    ' If any of the three Decode calls throws, all three stored values are kept
                    ' unchanged, so a row is never written back half decoded.
                    Try
                        vCid = ModEnCrypt.Decode(ds2.Tables(0).Rows(i)("CID"))
                        vName = ModEnCrypt.Decode(ds2.Tables(0).Rows(i)("NAME"))
                        vLName = ModEnCrypt.Decode(ds2.Tables(0).Rows(i)("LNAME"))
                    Catch ex As Exception
                        vCid = ds2.Tables(0).Rows(i)("CID")
                        vName = ds2.Tables(0).Rows(i)("NAME")
                        vLName = ds2.Tables(0).Rows(i)("LNAME")
                    End Try

                    ' Each row is written back by PID with single quotes doubled; a PID shared by
                    ' several rows updates them all.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person", "CID = '" & Replace(vCid, "'", "''") & "', NAME = '" & Replace(vName, "'", "''") & "', LNAME = '" & Replace(vLName, "'", "''") & "'", _
                                                    "PID = '" & Replace(vPid, "'", "''") & "'")
                Next
            End If

            ' Any CID still longer than 13 characters after decoding is removed, along with rows
            ' marked '8'.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE LENGTH(CID) > 13")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '8' ")
            ' Second pass over l_table43 fills the list; here DATE_SEND is used without the B
            ' alias because each count reads a single table.
            Dim dsTABLE2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,DATE_SEND,PERSON_USE", "l_table43", " ORDER BY m_TABLE")

            If dsTABLE2.Tables(0).Rows.Count > 0 Then
                For f = 0 To dsTABLE2.Tables(0).Rows.Count - 1
                    Dim vMtable As String = "m_" & dsTABLE2.Tables(0).Rows(f)("M_TABLE").ToString.ToLower
                    Label4.Text = "กำลังจัดเตรียมข้อมูล..." & dsTABLE2.Tables(0).Rows(f)("M_TABLE")
                    Label4.Refresh()
                    strDate_Send = dsTABLE2.Tables(0).Rows(f)("DATE_SEND")

                    ' Person, home, card and address counts are read from the prepared send_*
                    ' tables rather than the masters.
                    If vMtable = "m_person" Then
                        vMtable = "send_person"
                    End If

                    If vMtable = "m_home" Then
                        vMtable = "send_home"
                    End If

                    If vMtable = "m_card" Then
                        vMtable = "send_card"
                    End If

                    If vMtable = "m_address" Then
                        vMtable = "send_address"
                    End If

                    Dim lvItem As New ListViewItem()
                    Dim dsCount As DataSet
                    ' All counts every row not marked '8'.
                    If optAll.Checked = True Then
                        dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vMtable, " WHERE STATUS_AF <> '8' ")
                    Else
                        If optUpdate.Checked = True Then
                            ' In Update mode the staging tables are counted by FILE_ID = '1',
                            ' m_provider counts all rows not marked '8', and other tables count
                            ' rows whose send date or D_UPDATE falls in the picker range.
                            If vMtable = "send_person" Or vMtable = "send_home" Or vMtable = "send_card" Or vMtable = "send_address" Then
                                dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vMtable, " WHERE FILE_ID = '1'  ")
                            Else
                                If vMtable = "m_provider" Then
                                    dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vMtable, " WHERE STATUS_AF <> '8'  ")
                                Else
                                    dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vMtable, " WHERE ((" & strDate_Send & " >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strDate_Send & " <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                            ") OR (D_UPDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF <> '8' ")
                                End If
                            End If
                        Else
                            ' New counts only rows with STATUS_AF '1'. If no option were set,
                            ' dsCount would stay Nothing and the Catch below would show 0.
                            If optNew.Checked = True Then
                                dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vMtable, " WHERE STATUS_AF = '1' ")
                            End If
                        End If
                    End If

                    ' Turning off the item style lets each sub-item take its own back colour
                    ' below.
                    lvItem.UseItemStyleForSubItems = False
                    lvItem.Text = dsTABLE2.Tables(0).Rows(f)("M_TABLE")
                    ' The count is shown with thousands separators, such as 1,234; any failure
                    ' reading it shows "0".
                    Try
                        lvItem.SubItems.Add(CInt(dsCount.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("0")
                    End Try

                    ListView1.Items.Add(lvItem)
                    ' Items with even indexes get a Honeydew background, and every item's tick box
                    ' is set to match chkAll.
                    For j = 0 To ListView1.Items.Count - 1
                        If lvItem.Index Mod 2 = 0 Then
                            lvItem.BackColor = Color.Honeydew
                            lvItem.SubItems(0).BackColor = Color.Honeydew
                            lvItem.SubItems(1).BackColor = Color.Honeydew
                        End If

                        If chkAll.Checked = True Then
                            ListView1.Items(j).Checked = True
                        Else
                            ListView1.Items(j).Checked = False
                        End If
                    Next

                    ListView1.Refresh()

                    ' Adds this table's displayed count, found at index f, to the running total
                    ' used for the amount label.
                    frptAmount = frptAmount + ListView1.Items(f).SubItems(1).Text
                    ' tmpAmountFile and tmpAmount hold the running file count and row total; this
                    ' method writes them but does not read them back.
                    tmpAmountFile = (f + 1).ToString
                    tmpAmount = frptAmount
                    lblAmount.Text = "จำนวนแฟ้ม " & (f + 1).ToString & " แฟ้ม จำนวนข้อมูล " & frptAmount.ToString("#,##0") & " รายการ "
                Next
            End If

            ' DIAGTYPE2 is recomputed from DIAGTYPE on every m_diagnosis_opd row, as these
            ' statements have no WHERE condition.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_diagnosis_opd", " DIAGTYPE2 = REPLACE(DIAGTYPE,'2','4') ")
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_diagnosis_opd", " DIAGTYPE2 = REPLACE(DIAGTYPE,'3','4') ")

            ' When chkNHSO is ticked, list items whose text equals an M_TABLE flagged NHSO = '1'
            ' are also ticked, on top of the chkAll setting.
            If chkNHSO.Checked = True Then
                dsNHSO = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", "  WHERE NHSO = '1' ")
                If dsNHSO.Tables(0).Rows.Count > 0 Then
                    For h = 0 To dsNHSO.Tables(0).Rows.Count - 1
                        Dim vMtable As String = dsNHSO.Tables(0).Rows(h)("M_TABLE")
                        For Each items As ListViewItem In ListView1.Items
                            ' Item text was set from the same M_TABLE column, so names match
                            ' exactly, including case.
                            If items.SubItems.Item(0).Text = vMtable Then
                                items.Checked = True
                            End If
                        Next
                    Next
                End If
            End If

            cmdSave.Enabled = True
            Label4.Text = "จัดเตรียมข้อมูลเรียบร้อยแล้ว"
            Label4.Refresh()
            ' Save is enabled once preparation finishes, but Send also needs TextBox1 to have
            ' text.
            If TextBox1.Text <> "" Then
                cmdSend.Enabled = True
            End If

            Cursor.Current = Cursors.Default
        End If

    End Sub

End Class
