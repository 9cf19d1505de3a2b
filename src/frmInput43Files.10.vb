' Merges freshly loaded rows from the TMP_ staging tables into the matching m_ master tables, one
' import file at a time, then records how many master rows this upload produced. Each Check
' routine applies the same pattern: it drops staged rows whose HOSPCODE differs from vHcode,
' settles conflicts by D_UPDATE, copies the survivors into the master table and empties the
' staging table. Each routine then calls Check_DATA, writes the count from countm_upload into the
' m_upload row for that file and tmpROWID, and refreshes lsvResult through DisplayData. The
' routines share the form fields vHcode, tmpROWID and tmpAmount, and they expect the TMP_ tables
' to be filled before they run.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports MySql.Data.MySqlClient
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form


    Private Sub CheckPERSON()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม PERSON"
        StatusStrip1.Refresh()
        StatusStrip1.Refresh()
        ' Loads below 50,000 rows are merged in one pass; larger ones are worked through in slices
        ' by birth-month digits so that each statement covers fewer rows.
        If tmpPersonAmount < 50000 Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE HOSPCODE <> '" & vHcode & "'")

            ' Flags staged rows whose PID already exists in m_person with an equal or newer
            ' D_UPDATE. A NULL staged date becomes fourteen zeros, so it always loses to the
            ' existing row.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PERSON A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
            ' Deleting the losing staged rows first means the next join only sees staged rows that
            ' are strictly newer than their master rows.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE STATUS_AF = '7' ")
            ' Marks master rows that are older than their staged replacements so that they can be
            ' removed before the insert. Without this step the insert would produce a second row
            ' for the same PID.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PERSON A JOIN m_person B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_person", " WHERE STATUS_AF = '7' ")
            ' Every staged row left at this point is either new or newer than the row it replaces,
            ' so the whole table is copied with no filter.
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_person", "TMP_PERSON", "")

            Dim tmpPID As DataSet
            ' Picks each staged person whose PID is not yet in n_oppp and splits CID into two
            ' parts: characters 7–13 become F2 and characters 1–6 become F3. For a 13-character
            ' CID, F3 gets the first six characters and F2 gets the last seven.
            tmpPID = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SUBSTR(CID,7,13) AS F2,SUBSTR(CID,1,6) AS F3,NAME,LNAME ", "TMP_PERSON", " WHERE PID NOT IN(SELECT F1 AS PID FROM n_oppp)")
            If tmpPID.Tables(0).Rows.Count > 0 Then
                For j As Integer = 0 To tmpPID.Tables(0).Rows.Count - 1
                    ' Columns are written as PID, the CID tail, the CID head, LNAME and then NAME,
                    ' so in n_oppp the last name comes before the first name.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_oppp (F1,F2,F3,F4,F5)", "'" & SqlText(tmpPID.Tables(0).Rows(j)("PID")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("F2")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("F3")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("LNAME")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("NAME")) & "'")
                Next
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_PERSON")
        Else
            Dim tmpDOB As New DataSet
            Dim sMONTH As String = ""
            ' Groups are characters 5–6 of BIRTH; for example, '20010315' gives '03'. Because the
            ' groups are sorted, the slices are processed in ascending order of those digits.
            tmpDOB = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(BIRTH,5,2) AS m_BD ", "TMP_PERSON", " GROUP BY SUBSTR(BIRTH,5,2)  ORDER BY SUBSTR(BIRTH,5,2)")
            If tmpDOB.Tables(0).Rows.Count > 0 Then
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Maximum = 100
                For i As Integer = 0 To tmpDOB.Tables(0).Rows.Count - 1
                    sMONTH = SqlText(tmpDOB.Tables(0).Rows(i)("m_BD"))
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE HOSPCODE <> '" & vHcode & "'")
                    ' Only the flagging is limited to the current slice; the delete on the next
                    ' line removes every flagged staged row, and all of those belong to this
                    ' slice.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PERSON A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " SUBSTR(A.BIRTH,5,2) = '" & sMONTH & "' AND IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE STATUS_AF = '7' ")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PERSON A JOIN m_person B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " SUBSTR(A.BIRTH,5,2) = '" & sMONTH & "' AND B.D_UPDATE < A.D_UPDATE ")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_person", " WHERE STATUS_AF = '7' ")
                    ' Only the current slice is inserted; other slices remain staged until their
                    ' own iteration.
                    ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_person", "TMP_PERSON", " WHERE SUBSTR(BIRTH,5,2) = '" & sMONTH & "'")

                    Dim tmpPID As DataSet
                    ' This select is not limited to the current slice, so people from later slices
                    ' can be added to n_oppp early. The NOT IN check keeps them from being added a
                    ' second time.
                    tmpPID = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SUBSTR(CID,7,13) AS F2,SUBSTR(CID,1,6) AS F3,NAME,LNAME ", "TMP_PERSON", " WHERE PID NOT IN(SELECT F1 AS PID FROM n_oppp)")

                    If tmpPID.Tables(0).Rows.Count > 0 Then
                        For j As Integer = 0 To tmpPID.Tables(0).Rows.Count - 1
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_oppp (F1,F2,F3,F4,F5)", "'" & SqlText(tmpPID.Tables(0).Rows(j)("PID")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("F2")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("F3")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("LNAME")) & "','" & SqlText(tmpPID.Tables(0).Rows(j)("NAME")) & "'")
                        Next
                    End If

                    ' Removes the slice that has just been merged so that later iterations and the
                    ' n_oppp select work on a smaller staging table.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PERSON", " WHERE SUBSTR(BIRTH,5,2) = '" & sMONTH & "' ")

                    ' The percentage is computed as a Double and converted to the Integer value of
                    ' the progress bar. For example, with 12 slices the third iteration sets
                    ' (3*100)/12 = 25, and with 7 slices the first sets 100/7 ≈ 14.
                    ToolStripProgressBar1.Value = ((i + 1) * 100) / tmpDOB.Tables(0).Rows.Count
                    StatusStrip1.Refresh()
                Next
            End If
            ' Clears any staged rows that no slice matched before the next import.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_PERSON")
        End If

        ' Copies the old occupation code from l_occupation into each person whose new code has a
        ' mapping, but only where a non-empty old code exists and differs from the stored one.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN l_occupation B ON(A.OCCUPATION_NEW = B.OCCUPATION_CODE)", "A.OCCUPATION_OLD = B.OLD_CODE ", " IFNULL(B.OLD_CODE,'') <> '' AND A.OCCUPATION_OLD <> B.OLD_CODE  ")

        Check_DATA("PERSON")
        Dim dsCount As DataSet = ClsBusiness.Lc_Business.countm_upload("m_person", tmpROWID)
        ' Formats the count with a group separator, so 12345 is stored in m_upload.INPUT as the
        ' text "12,345".
        tmpAmount = CInt(dsCount.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'PERSON' AND UPLOAD_ID = '" & tmpROWID & "' ")
        ' Re-reads every m_upload row of the current upload so that the list shows this file's new
        ' count next to the other files.
        Dim dsPERSON As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dsPERSON)
        lsvResult.Refresh()
    End Sub

    Private Sub CheckHome()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม HOME"
        StatusStrip1.Refresh()

        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_HOME", " WHERE HOSPCODE <> '" & vHcode & "'")
        ' Strips dashes from staged phone numbers before the merge; for example, '02-123-4567'
        ' becomes '021234567'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_HOME", "TELEPHONE = REPLACE(TELEPHONE,'-','')", "IFNULL(TELEPHONE,'') <> ''")
        ' Uses the same D_UPDATE merge as PERSON, keyed on HID: older or equal staged rows are
        ' dropped, older master rows are deleted, and the survivors are inserted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_HOME A JOIN m_home B ON(A.HID = B.HID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_HOME", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_HOME A JOIN m_home B ON(A.HID = B.HID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_home", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_home", "TMP_HOME", "")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_HOME")
        ' Left-pads one-character village codes in the whole master table, so '3' becomes '03'.
        ' Longer or empty values are left unchanged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "VILLAGE = CONCAT('0',VILLAGE)", "LENGTH(VILLAGE) = 1")

        ' l_area is rebuilt from scratch on every HOME import, so it reflects only the village,
        ' tambon, ampur and changwat combinations currently in m_home.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_area")
        Dim tmpVILLAGE As DataSet
        ' Grouping on all four columns gives one row per distinct combination, skipping rows where
        ' all four are empty.
        tmpVILLAGE = ClsBusiness.Lc_Business.SELECT_TABLE("VILLAGE,TAMBON,AMPUR,CHANGWAT", "m_home", " WHERE IFNULL(VILLAGE,'') <> '' OR  IFNULL(TAMBON,'') <> '' OR  IFNULL(AMPUR,'') <> '' OR  IFNULL(CHANGWAT,'') <> '' GROUP BY VILLAGE,TAMBON,AMPUR,CHANGWAT ")
        If tmpVILLAGE.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To tmpVILLAGE.Tables(0).Rows.Count - 1
                ' The village is converted to an integer and reformatted with two digits, so '7'
                ' and '07' both give '07'. The value must be numeric for CInt to succeed.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_area (VILLAGE,TAMBOL_ID,AMPHUR_ID,PROVINCE_ID)", "'" & CInt(tmpVILLAGE.Tables(0).Rows(j)("VILLAGE")).ToString("00") & "','" & SqlText(tmpVILLAGE.Tables(0).Rows(j)("TAMBON")) & "','" & SqlText(tmpVILLAGE.Tables(0).Rows(j)("AMPUR")) & "','" & SqlText(tmpVILLAGE.Tables(0).Rows(j)("CHANGWAT")) & "'")
            Next
        End If

        Check_DATA("HOME")
        Dim dsCount As DataSet = ClsBusiness.Lc_Business.countm_upload("m_home", tmpROWID)
        Dim amount As Integer = CInt(dsCount.Tables(0).Rows(0)("C_AMOUNT"))
        tmpAmount = CInt(amount).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'HOME' AND UPLOAD_ID = '" & tmpROWID & "'")
        Dim dsHOME As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dsHOME)
        lsvResult.Refresh()
    End Sub
    Private Sub CheckProvider()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม PROVIDER"
        StatusStrip1.Refresh()

        ' A date of eight zeros is changed to an empty string in BIRTH, STARTDATE and OUTDATE
        ' before the data reaches m_provider.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PROVIDER", "BIRTH = ''", " BIRTH = '00000000' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PROVIDER", "STARTDATE = ''", " STARTDATE = '00000000' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PROVIDER", "OUTDATE = ''", " OUTDATE = '00000000' ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PROVIDER", " WHERE HOSPCODE <> '" & vHcode & "'")

        ' The staged PROVIDER_OLD is matched against the master PROVIDER, so a staged row replaces
        ' the master row whose current code equals the staged old code.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PROVIDER A JOIN m_provider B ON(A.PROVIDER_OLD = B.PROVIDER)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PROVIDER", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_PROVIDER A JOIN m_provider B ON(A.PROVIDER_OLD = B.PROVIDER)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_provider", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_provider", "TMP_PROVIDER", "")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_PROVIDER")

        ' Lists every import file registered in l_table43 except PROVIDER itself; each one is
        ' checked as a possible holder of provider codes.
        Dim dstable As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " WHERE M_TABLE <> 'PROVIDER' ORDER BY m_TABLE")
        If dstable.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dstable.Tables(0).Rows.Count - 1
                ' SHOW_TABLE_COLUMN is filtered to the PROVIDER field, so exactly one row means
                ' that the m_ table has a PROVIDER column. Tables without it are skipped.
                Dim dsTB As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN("m_" & dstable.Tables(0).Rows(i)("M_TABLE").ToString & " WHERE FIELD = 'PROVIDER' ")
                Dim tmpTB As Object = "m_" & dstable.Tables(0).Rows(i)("M_TABLE")
                If dsTB.Tables(0).Rows.Count = 1 Then
                    ' Provider pairs where an old code is present and differs from the current
                    ' one. This query returns the same rows for every table in the outer loop.
                    Dim dsPROVIDER As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,PROVIDER_OLD", "m_provider", " WHERE IFNULL(PROVIDER_OLD,'') <> '' AND PROVIDER <> PROVIDER_OLD ")

                    If dsPROVIDER.Tables(0).Rows.Count > 0 Then
                        For j As Integer = 0 To dsPROVIDER.Tables(0).Rows.Count - 1
                            Dim dPROVIDER As String = dsPROVIDER.Tables(0).Rows(j)("PROVIDER")
                            Dim dPROVIDER_OLD As String = dsPROVIDER.Tables(0).Rows(j)("PROVIDER_OLD")
                            ' Rewrites the provider code in that table; for example, with
                            ' PROVIDER='B' and PROVIDER_OLD='A', every row holding 'A' becomes
                            ' 'B'. The pairs are applied in the order they are read, so chained
                            ' renames depend on that order.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(tmpTB, " PROVIDER =  '" & SqlText(dPROVIDER) & "'", " PROVIDER = '" & SqlText(dPROVIDER_OLD) & "'")
                        Next
                    End If
                End If
            Next

        End If

        Check_DATA("PROVIDER")
        Dim dsCount As DataSet = ClsBusiness.Lc_Business.countm_upload("m_provider", tmpROWID)
        tmpAmount = CInt(dsCount.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'PROVIDER' AND UPLOAD_ID = '" & tmpROWID & "'")
        Dim dsPROVIDER2 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dsPROVIDER2)
        lsvResult.Refresh()
    End Sub
    Private Sub CheckADDRESS()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม ADDRESS"
        StatusStrip1.Refresh()
        ' Uses the same 50,000-row threshold as PERSON, but here the large load is sliced by
        ' VILLAGE value instead of birth month.
        If tmpAddressAmount < 50000 Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE HOSPCODE <> '" & vHcode & "'")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS A JOIN m_address B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE STATUS_AF = '7' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS A JOIN m_address B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE STATUS_AF = '7' ")

            ' Dashes are stripped after the merge step, so only staged rows about to be inserted
            ' are changed. MOBILE is handled the same way as TELEPHONE.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS", "TELEPHONE = REPLACE(TELEPHONE,'-','')", "IFNULL(TELEPHONE,'') <> ''")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS", "MOBILE = REPLACE(MOBILE,'-','')", "IFNULL(MOBILE,'') <> ''")

            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_address", "TMP_ADDRESS", "")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_ADDRESS")
        Else
            Dim tmpDOB As New DataSet
            Dim sMONTH As String = ""
            ' Each distinct VILLAGE forms one slice, and sMONTH holds that village value. A NULL
            ' village forms a group too, but the equality tests below never match NULL, so those
            ' rows are removed only by the truncate after the loop.
            tmpDOB = ClsBusiness.Lc_Business.SELECT_TABLE("VILLAGE AS m_BD ", "TMP_ADDRESS", " GROUP BY VILLAGE  ORDER BY AMPUR")
            If tmpDOB.Tables(0).Rows.Count > 0 Then
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Maximum = 100
                For i As Integer = 0 To tmpDOB.Tables(0).Rows.Count - 1
                    sMONTH = SqlText(tmpDOB.Tables(0).Rows(i)("m_BD"))
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE HOSPCODE <> '" & vHcode & "'")
                    ' Restricting the flag to the current village limits the join; the delete that
                    ' follows removes only flagged rows, and all of them belong to this slice.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS A JOIN m_address B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " A.VILLAGE = '" & sMONTH & "' AND IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE STATUS_AF = '7' ")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS A JOIN m_address B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " A.VILLAGE = '" & sMONTH & "' AND B.D_UPDATE < A.D_UPDATE ")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE STATUS_AF = '7' ")

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS", "TELEPHONE = REPLACE(TELEPHONE,'-','')", " VILLAGE = '" & sMONTH & "' AND IFNULL(TELEPHONE,'') <> ''")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_ADDRESS", "MOBILE = REPLACE(MOBILE,'-','')", "VILLAGE = '" & sMONTH & "' AND IFNULL(MOBILE,'') <> ''")

                    ' Inserts only the merged slice; the delete after it keeps the slice from
                    ' being inserted again by a later iteration.
                    ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_address", "TMP_ADDRESS", " WHERE VILLAGE = '" & sMONTH & "'")

                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE VILLAGE = '" & sMONTH & "' ")
                    ToolStripProgressBar1.Value = ((i + 1) * 100) / tmpDOB.Tables(0).Rows.Count
                    StatusStrip1.Refresh()
                Next
                ' This truncate runs only when at least one village group was found; if none was
                ' found, the staging table was already empty.
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_ADDRESS")
            End If
        End If
        ' After either path, single-character villages in m_address are padded with a leading
        ' zero, so '5' becomes '05'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_address", "VILLAGE = CONCAT('0',VILLAGE)", "LENGTH(VILLAGE) = 1")

        Check_DATA("ADDRESS")
        Dim dsCount As DataSet = ClsBusiness.Lc_Business.countm_upload("m_address", tmpROWID)
        Dim amount As Integer = CInt(dsCount.Tables(0).Rows(0)("C_AMOUNT"))
        tmpAmount = CInt(amount).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'ADDRESS' AND UPLOAD_ID = '" & tmpROWID & "'")
        Dim dsADDRESS As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dsADDRESS)
        lsvResult.Refresh()
    End Sub
    Private Sub CheckDRUGALLERGY()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DRUGALLERGY"
        StatusStrip1.Refresh()
        ' Staged allergy rows from any other HOSPCODE than vHcode are discarded before any
        ' comparison with m_drugallergy.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUGALLERGY", " WHERE HOSPCODE <> '" & vHcode & "'")
        ' Drops staged rows for a PID that already has a master allergy row with an equal or newer
        ' D_UPDATE. A NULL staged date counts as fourteen zeros.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUGALLERGY A JOIN m_drugallergy B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUGALLERGY", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUGALLERGY A JOIN m_drugallergy B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUGALLERGY", " WHERE STATUS_AF = '7' ")
        ' Copies whatever remains staged into m_drugallergy with no filter, and the truncate that
        ' follows empties the staging table for the next import.
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_drugallergy", "TMP_DRUGALLERGY", "")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_DRUGALLERGY")

        Check_DATA("DRUGALLERGY")
        ' The count comes from countm_upload for m_drugallergy and this upload id. Like the other
        ' files, it is formatted with separators before it is stored in m_upload.INPUT.
        Dim dsCount As DataSet = ClsBusiness.Lc_Business.countm_upload("m_drugallergy", tmpROWID)
        Dim amount As Integer = CInt(dsCount.Tables(0).Rows(0)("C_AMOUNT"))
        tmpAmount = CInt(amount).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DRUGALLERGY' AND UPLOAD_ID = '" & tmpROWID & "'")
        Dim dsDRUGALLERGY As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dsDRUGALLERGY)
        lsvResult.Refresh()
    End Sub

End Class
