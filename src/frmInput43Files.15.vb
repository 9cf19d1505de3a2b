' Encodes person records in place, shows the import results of a chosen upload, wipes all imported
' data, and runs configured validation rules over each imported table. Choosing an item in
' ListView1 sets the form-level tmpROWID and tmpStatus, which the queries in ListView1Action,
' Data_Anlysis and cmdCheck_Click use to scope rows to that upload, so a selection has to come
' first. cmdCheck_Click resets each file's flags and calls CheckData, which reads rule rows from
' l_configcheck and hands each rule to a check routine such as CheckS1 or CheckS2. It then writes
' per-file error counts to m_upload and upload totals to m_files_upload. The check routines read
' form-level fields (tmpHaveDATA, tmpP_EXT, tmpROWID) that CheckData sets just before each call.
Imports WebCam_Capture
Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap
Imports MySql.Data.MySqlClient
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every m_person row whose CID is non-empty and exactly 13 characters long. It passes
    ''' CID, NAME and LNAME through ModEnCrypt.Encode and writes the results back, matching each row
    ''' by its ROWID. Each row is its own update, so a failed row shows its ROWID in a message box
    ''' and the loop moves on to the next row.
    ''' </summary>
    Private Sub EncodeData()
        sbr1.Text = "เข้ารหัสแฟ้ม PERSON"
        StatusStrip1.Refresh()

        Dim ds As New DataSet
        ' MySQL compares LENGTH(CID) with the string '13' as a number, so only rows of 13
        ' characters are picked.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,CID,NAME,LNAME", "m_person", "WHERE IFNULL(CID,'') <> '' AND LENGTH(CID) = '13' ")

        Cursor.Current = Cursors.WaitCursor
        If ds.Tables(0).Rows.Count > 0 Then
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = 100
            Dim rCID, rROWID, rNAME, rLNAME As String
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rROWID = ds.Tables(0).Rows(i).Item("ROWID")
                rCID = ModEnCrypt.Encode(ds.Tables(0).Rows(i).Item("CID"))
                rNAME = ModEnCrypt.Encode(ds.Tables(0).Rows(i).Item("NAME"))
                rLNAME = ModEnCrypt.Encode(ds.Tables(0).Rows(i).Item("LNAME"))
                Try
                    ' Every value is escaped, because the encoded text is placed directly inside
                    ' the SET and WHERE strings.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "CID = '" & MySqlHelper.EscapeString(rCID) & "', NAME = '" & MySqlHelper.EscapeString(rNAME) & "', LNAME = '" & MySqlHelper.EscapeString(rLNAME) & "'", "ROWID = '" & MySqlHelper.EscapeString(rROWID) & "'")
                    ' Shows the share of rows done as a percentage. With 3 rows, the first success
                    ' gives 100/3 = 33.3, which becomes 33, and the last gives 100, which fits
                    ' Maximum. The bar does not move for a row whose update throws.
                    ToolStripProgressBar1.Value = ((i + 1) * 100) / ds.Tables(0).Rows.Count
                    StatusStrip1.Refresh()
                Catch ex As Exception
                    MessageBox.Show(ex.ToString & " " & rROWID)
                End Try
            Next i
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Loads the m_upload rows of the chosen upload into lsvResult and sets the buttons from that
    ''' upload's status.
    ''' </summary>
    Private Sub ListView1Action()
        '**ผลการ Import
        Dim ds1 As DataSet

        ' If several items are selected, the last one wins. If none is selected, tmpROWID and
        ' tmpStatus keep their earlier values.
        For t = 0 To ListView1.SelectedItems.Count - 1
            Dim lvtItem As ListViewItem = ListView1.SelectedItems.Item(t)
            tmpROWID = lvtItem.SubItems(0).Text
            tmpStatus = lvtItem.SubItems(8).Text
        Next

        ' Column 0 of the item is the upload id that m_upload.UPLOAD_ID is matched against.
        ds1 = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        If ds1.Tables(0).Rows.Count > 0 Then
            DisplayData(ds1)
        Else
            lsvResult.Items.Clear()
        End If

        ' Check is enabled whatever the status. Printing is enabled only when column 8 holds
        ' exactly "1".
        cmdCheck.Enabled = True
        If tmpStatus = "1" Then
            cmdPrint.Enabled = True
            cmdPrint1.Enabled = True
        Else
            cmdPrint.Enabled = False
            cmdPrint1.Enabled = False
        End If
    End Sub

    Private Sub cmdDeleteAll_Click(sender As Object, e As EventArgs) Handles cmdDeleteAll.Click
        ' Two Yes answers are needed before anything is truncated.
        If MessageBox.Show("ต้องการลบไฟล์ที่นำเข้าทั้งหมดใช่หรือไม่?", "ยืนยันการลบไฟล์ที่นำเข้าทั้งหมด", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("ยืนยันอีกครั้งเพื่อลบไฟล์และข้อมูลที่นำเข้าทั้งหมด", "ยืนยันการลบไฟล์ที่นำเข้าทั้งหมด", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor

                ' Each M_TABLE value in l_table43 is a base name. Both its "m_" and "TMP_" tables
                ' are emptied.
                Dim ds0 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " ORDER BY m_TABLE")
                Dim strM, strT As Object

                If ds0.Tables(0).Rows.Count > 0 Then
                    For k = 0 To ds0.Tables(0).Rows.Count - 1
                        strM = "m_" & ds0.Tables(0).Rows(k).Item("M_TABLE")
                        strT = "TMP_" & ds0.Tables(0).Rows(k).Item("M_TABLE")
                        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strM)
                        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strT)
                    Next
                End If
                ' The upload log tables are emptied after the data tables.
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_upload")
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_files_upload")
                Me.Cursor = Cursors.Default
            Else
                ' Declining the second prompt returns without a refresh. Declining the first skips
                ' this block but still reaches ShowData and clears lsvResult.
                Return
            End If
        End If
        ShowData()
        lsvResult.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds r_data_analysis for the current tmpROWID. For each m_upload row of TYPE '1' with
    ''' AMOUNT above zero, it takes each l_configcheck rule for that file. It counts that file's
    ''' rows per HOSPCODE whose CODE_ID contains the rule's error code, and writes one report row
    ''' per HOSPCODE found.
    ''' </summary>
    Private Sub Data_Anlysis()
        Dim ds As New DataSet
        Dim ds0, ds1 As New DataSet
        Dim ds2 As New DataSet
        ds0 = New DataSet
        ds1 = New DataSet

        Dim strSum_input As String = ""
        Dim strSum_error As String = ""

        ' The table is emptied first, so it only ever holds the latest run.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_data_analysis")

        ' With no GROUP BY this returns one row even when no upload rows match. The sums are then
        ' NULL, and ToString turns them into empty strings.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(INPUT) AS S_INPUT ,SUM(ERROR) AS S_ERROR", "m_upload", " WHERE UPLOAD_ID = '" & tmpROWID & "'")

        If ds2.Tables(0).Rows.Count > 0 Then
            strSum_input = ds2.Tables(0).Rows(0).Item("S_INPUT").ToString
            strSum_error = ds2.Tables(0).Rows(0).Item("S_ERROR").ToString
        End If

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_upload", " WHERE TYPE = '1' AND UPLOAD_ID = '" & tmpROWID & "' AND AMOUNT > 0 ")

        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpFname_send, tmpDate_send, tmpFName_m_table, strFPass, strError As String
                tmpFname_send = ""
                tmpDate_send = ""
                tmpFName_m_table = ""
                strFPass = ""
                strError = ""

                tmpFname_send = ds.Tables(0).Rows(i).Item("FILENAME_SEND").ToString
                tmpDate_send = ds.Tables(0).Rows(i).Item("DATE_SEND").ToString
                tmpFName_m_table = ds.Tables(0).Rows(i).Item("FILENAME").ToString
                strFPass = ds.Tables(0).Rows(i).Item("INPUT").ToString
                strError = ds.Tables(0).Rows(i).Item("ERROR").ToString

                ' FILENAME in m_upload is the base name used as M_TABLE in the rules, and the "m_"
                ' prefix is added only when querying.
                ds0 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_configcheck", " WHERE M_TABLE = '" & MySqlHelper.EscapeString(tmpFName_m_table) & "'")
                If ds0.Tables(0).Rows.Count > 0 Then
                    Dim strM_table, strECode As String
                    For k = 0 To ds0.Tables(0).Rows.Count - 1
                        strM_table = ""
                        strECode = ""
                        strM_table = "m_" & tmpFName_m_table
                        strECode = ds0.Tables(0).Rows(k).Item("ERROR_CODE").ToString

                        ' Grouping by HOSPCODE gives one count per unit that sent rows carrying
                        ' this error code.
                        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,COUNT(*) AS E_COUNT", strM_table, " WHERE CODE_ID LIKE '%" & MySqlHelper.EscapeString(strECode) & "%' AND FILE_ID = '" & tmpROWID & "' GROUP BY HOSPCODE")
                        If ds1.Tables(0).Rows.Count > 0 Then
                            For j = 0 To ds1.Tables(0).Rows.Count - 1
                                If CInt(ds1.Tables(0).Rows(j).Item("E_COUNT").ToString) > 0 Then
                                    ' SUm_COUNT and SUm_ERROR get the upload-wide totals.
                                    ' COUNT_SEND and COUNT_PASS get this file's INPUT and ERROR
                                    ' values.
                                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_data_analysis (HCODE,UPLOAD_ID,FILENAME_SEND,DATE_CHECK,SUm_COUNT,SUm_ERROR,COUNT_SEND,COUNT_PASS,FILENAME_CHECK,ERROR_CODE,COUNT)", "'" & MySqlHelper.EscapeString(ds1.Tables(0).Rows(j).Item("HOSPCODE").ToString) & "','" & MySqlHelper.EscapeString(tmpROWID) & "','" & MySqlHelper.EscapeString(tmpFname_send) & "','" & MySqlHelper.EscapeString(tmpDate_send) & "','" & MySqlHelper.EscapeString(strSum_input) & "','" & MySqlHelper.EscapeString(strSum_error) & "','" & MySqlHelper.EscapeString(strFPass) & "','" & MySqlHelper.EscapeString(strError) & "','" & MySqlHelper.EscapeString(tmpFName_m_table) & "','" & MySqlHelper.EscapeString(strECode) & "','" & MySqlHelper.EscapeString(ds1.Tables(0).Rows(j).Item("E_COUNT").ToString) & "'")
                                End If
                            Next
                        End If
                    Next
                End If

            Next i
        End If
    End Sub

    ''' <summary>
    ''' For each file of the upload, it resets the file's flags, runs the rules, and stores the
    ''' file's error count in m_upload. After the loop it stores pass and fail totals in
    ''' m_files_upload and switches the buttons to the checked state.
    ''' </summary>
    Private Sub cmdCheck_Click(sender As Object, e As EventArgs) Handles cmdCheck.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds, ds1, ds2, ds3 As DataSet
        Dim strM_table As String = ""
        Dim strM_FName As String = ""
        Dim strError As String = ""


        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_upload", " WHERE UPLOAD_ID = '" & tmpROWID & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strM_table = "m_" & ds.Tables(0).Rows(i).Item("FILENAME").ToString
                strM_FName = ds.Tables(0).Rows(i).Item("FILENAME").ToString

                '*** เตรียม Flag เพื่อเช็ค
                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strM_table, "STATUS_AF = '3', CODE_ID = '' WHERE  FILE_ID = '" & tmpROWID & "'    ")
                ' This delete has no FILE_ID condition, so it removes every row in the table whose
                ' HOSPCODE differs from vHcode, not only rows of this upload.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strM_table, " WHERE HOSPCODE <> '" & vHcode & "'")

                '***** เรียกใช้ฟังก์ชั่น ตรวจสอบ
                CheckData(strM_FName)

                '***** เรียกใช้ฟังก์ชั่น ตรวจสอบ
                updateCODE_ID(strM_table)

                '***** เรียก function อัพเดทข้อมูลใน m_table 
                UpdateStatus2(strM_table)

                'หาค่า Error ของแต่ละไฟล์
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", strM_table, " WHERE FILE_ID = '" & tmpROWID & "' AND STATUS_AF = '0'")
                ' Rows still marked STATUS_AF '0' after the checks are counted as errors. A count
                ' of 5 is stored as the text "5".
                strError = CInt(ds2.Tables(0).Rows(0).Item("C_COUNT"))
                'Insert หรือ update ลงของ m_upload
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "ERROR = '" & strError & "'", "FILENAME = '" & MySqlHelper.EscapeString(strM_FName) & "' AND UPLOAD_ID = '" & tmpROWID & "' ")

                ' The result list is reloaded after each file, so counts appear file by file while
                ' the loop runs.
                ds3 = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
                DisplayData(ds3)
                lsvResult.Refresh()
            Next
        End If
        '*** ไฟล์ทั้งหมดผ่านกี่ไฟล์
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("UPLOAD_ID, SUM(ERROR) AS S_ERROR, SUM(INPUT)-SUM(ERROR) AS S_PASS", " m_upload", " WHERE UPLOAD_ID = '" & tmpROWID & "' GROUP BY UPLOAD_ID")
        If ds1.Tables(0).Rows.Count > 0 Then
            ' STATUS '1' is written together with the pass and fail totals for this upload row.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_files_upload", "PASS = '" & ds1.Tables(0).Rows(0).Item("S_PASS") & "',NOTPASS = '" & ds1.Tables(0).Rows(0).Item("S_ERROR") & "', STATUS = '1' ", "ROWID = '" & tmpROWID & "' ")
        End If

        '*** Update Pdx
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ AND A.DATE_SERV = B.DATE_SERV)", " A.PDX = B.DIAGCODE ", " B.DIAGTYPE = '1' AND (IFNULL(A.PDX,'') = '' OR A.D_UPDATE < B.D_UPDATE)")

        MessageBox.Show("ตรวจสอบข้อมูลเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)
        cmdPrint.Enabled = True
        cmdPrint1.Enabled = True
        cmdBrowse.Enabled = True
        cmdImport.Enabled = True
        ' Check stays off after a run until another list selection enables it again.
        cmdCheck.Enabled = False
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' strTable is the base file name, without the "m_" prefix, matched against
    ''' l_configcheck.M_TABLE. Each rule row is copied into form-level fields and then routed by
    ''' CHECK_TYPE: '1' for field format, '2' for process, '3' for a stored SQL statement, '4' for
    ''' duplicates and '5' for relations. Routines such as CheckS1 read tmpHaveDATA and tmpP_EXT
    ''' from those fields rather than from parameters, so the fields must be filled before each
    ''' call.
    ''' </summary>
    Private Sub CheckData(ByVal strTable As String)
        '****Column
        Dim dsCol As DataSet
        dsCol = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_configcheck", "WHERE M_TABLE = '" & MySqlHelper.EscapeString(strTable) & "' ")

        If dsCol.Tables(0).Rows.Count > 0 Then
            For l = 0 To dsCol.Tables(0).Rows.Count - 1
                tmpcheckType = dsCol.Tables(0).Rows(l).Item("CHECK_TYPE")
                tmpErrorCode = dsCol.Tables(0).Rows(l).Item("ERROR_CODE")
                tmpField = dsCol.Tables(0).Rows(l).Item("M_FIELD")
                tmpHaveDATA = dsCol.Tables(0).Rows(l).Item("HAVE_DATA")
                tmpHaveFIELD = dsCol.Tables(0).Rows(l).Item("HAVE_FIELD")
                tmpHaveFIELD2 = dsCol.Tables(0).Rows(l).Item("FIELD_RELATE")
                tmpHaveFIELD2_1 = dsCol.Tables(0).Rows(l).Item("FIELD_RELATE_ALL")
                tmpHaveFIELD2_2 = dsCol.Tables(0).Rows(l).Item("FIELD_RELATE_DATA")
                tmpCheckToday = dsCol.Tables(0).Rows(l).Item("S_TODAY")
                tmpMoreZeor = dsCol.Tables(0).Rows(l).Item("S_ZERO")
                tmpP_EXT = dsCol.Tables(0).Rows(l).Item("P_EXT")

                ' Only the first of S1 to S6 that equals "1" is applied, so a rule row with
                ' several flags set runs a single format check.
                If tmpcheckType = "1" Then
                    If (dsCol.Tables(0).Rows(l).Item("S1")) = "1" Then
                        tmpS1_DATA = dsCol.Tables(0).Rows(l).Item("S1_DATA")
                        CheckS1(strTable, tmpField, tmpS1_DATA, tmpErrorCode)
                    ElseIf (dsCol.Tables(0).Rows(l).Item("S2")) = "1" Then
                        CheckS2(strTable, tmpField, tmpErrorCode)
                    ElseIf (dsCol.Tables(0).Rows(l).Item("S3")) = "1" Then
                        tmpS3_DATA = dsCol.Tables(0).Rows(l).Item("S3_DATA")
                        CheckS3(strTable, tmpField, tmpS3_DATA, tmpErrorCode)
                    ElseIf (dsCol.Tables(0).Rows(l).Item("S4")) = "1" Then
                        CheckS4(strTable, tmpField, tmpErrorCode)
                    ElseIf (dsCol.Tables(0).Rows(l).Item("S5")) = "1" Then
                        CheckS5(strTable, tmpField, tmpErrorCode)
                    ElseIf (dsCol.Tables(0).Rows(l).Item("S6")) = "1" Then
                        tmpDecimal = dsCol.Tables(0).Rows(l).Item("S6_DATA")
                        CheckS6(strTable, tmpField, tmpDecimal, tmpErrorCode)
                    End If
                ElseIf tmpcheckType = "2" Then
                    '--- เช็ค Process
                    tmpPtable = dsCol.Tables(0).Rows(l).Item("P_TABLE")
                    tmpPfield = dsCol.Tables(0).Rows(l).Item("P_FIELD")
                    CheckProcess(strTable, tmpField, tmpPtable, tmpPfield, tmpErrorCode)
                ElseIf tmpcheckType = "3" Then
                    '--- SQL -- 
                    tmpSQL = dsCol.Tables(0).Rows(l).Item("SQL_STM")
                    ' Only the SQL text from SQL_STM is passed on. The table and error code are
                    ' not.
                    CheckSQL(tmpSQL)
                ElseIf tmpcheckType = "4" Then
                    '--- เช็ค ข้อมูลซ้ำ -- 
                    CheckDuplication(strTable, tmpErrorCode)
                ElseIf tmpcheckType = "5" Then
                    '--- เช็ค ความสัมพันกัน -- 
                    tmptable2 = dsCol.Tables(0).Rows(l).Item("S5_TABLE")
                    tmpField2 = dsCol.Tables(0).Rows(l).Item("S5_FIELD")
                    tmpField2ext = dsCol.Tables(0).Rows(l).Item("S5_EXT")
                    CheckRelate(strTable, tmptable2, tmpField2, tmpField, tmpField2ext, tmpErrorCode)
                End If
            Next l
        End If
    End Sub

    ''' <summary>
    ''' Marks rows of this upload whose trimmed field length is not s1. The CODE_ID update first
    ''' removes any earlier copy of ",code" and then appends it, so a code appears once. For
    ''' example, ",E01,E02" flagged with E01 again becomes ",E02,E01".
    ''' </summary>
    Private Sub CheckS1(ByVal strTable As String, ByVal strFIELD As String, ByVal s1 As String, ByVal strError As String)
        strTable = "m_" & strTable
        strError = "," & strError
        If tmpHaveDATA <> "1" Then
            ' Without HAVE_DATA, an empty or NULL field counts as length 0 and is flagged unless
            ' s1 is 0.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> " & s1 & " " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
        Else
            ' With HAVE_DATA set to "1", empty and NULL fields are skipped and only filled values
            ' of the wrong length are flagged.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND IFNULL(" & strFIELD & ",'') <> '' AND LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) <> " & s1 & " " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
        End If
    End Sub

    ''' <summary>
    ''' Marks rows of this upload whose field is NULL, empty or only spaces. It uses the same
    ''' CODE_ID merge and the extra tmpP_EXT condition as CheckS1.
    ''' </summary>
    Private Sub CheckS2(ByVal strTable As String, ByVal strFIELD As String, ByVal strError As String)
        strTable = "m_" & strTable
        '*** ข้อมูลว่าง 
        strError = "," & strError
        ' Only rows still in STATUS_AF '3' (reset) or '0' (already flagged) are touched. Rows in
        ' any other state are left unchanged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND LENGTH(TRIM(IFNULL(" & strFIELD & ",''))) = 0 " & tmpP_EXT & " AND FILE_ID = '" & tmpROWID & "'")
    End Sub


End Class
