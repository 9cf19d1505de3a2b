' Runs a form that imports a zipped batch of text files, merges each file into its table, and
' lists past import batches. Load reads seven settings from the import XML config into shared
' ModVariable fields, ticks the matching option boxes, builds both list views and calls ShowData.
' Browse picks the archive. Import unpacks it, hands the file lists to ImportText2, sends each
' logged file to its Check routine and records a batch summary. ShowData and DisplayData2 rebuild
' the batch history after load and after every import attempt, whether or not it succeeded.
Imports System.Drawing
Imports System.IO.IsolatedStorage
Imports System.Data.SqlClient
Imports System.Windows


Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    Private Sub frmInput43Files_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNodeList As System.Xml.XmlNodeList

            ' Any failure here, such as a missing config file or a DBMS node with fewer than seven
            ' children, jumps to the Catch. The remaining assignments are skipped and those fields
            ' keep whatever values they already held, so the form still opens.
            xmlDoc.Load(ClsVariableShare.XmlConfigImport)

            ' Only the first matching DBMS node is read. Its first seven child elements are taken
            ' by position, not by tag name, so reordering them in the XML shifts every value.
            xmlNodeList = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")

            ' host
            ModVariable.c1 = xmlNodeList(0).ChildNodes(0).InnerText.ToString()
            ' user
            ModVariable.c2 = xmlNodeList(0).ChildNodes(1).InnerText.ToString()
            ' password
            ModVariable.c3 = xmlNodeList(0).ChildNodes(2).InnerText.ToString()
            ' database
            ModVariable.c4 = xmlNodeList(0).ChildNodes(3).InnerText.ToString()
            ' port
            ModVariable.c5 = xmlNodeList(0).ChildNodes(4).InnerText.ToString()
            ' odbc_name
            ModVariable.c6 = xmlNodeList(0).ChildNodes(5).InnerText.ToString()

            'HisTypeID
            ModVariable.c7 = xmlNodeList(0).ChildNodes(6).InnerText.ToString()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ' Each field ticks its box only when its text is exactly "1". Any other value, including
        ' an empty one, leaves the box as the designer set it.
        If ModVariable.c1 = "1" Then
            chkUTF8.Checked = True
        End If
        If ModVariable.c2 = "1" Then
            chkHeadField.Checked = True
        End If
        If ModVariable.c3 = "1" Then
            chkProced.Checked = True
        End If

        If ModVariable.c4 = "1" Then
            chkDrug.Checked = True
        End If

        If ModVariable.c5 = "1" Then
            chkClinic.Checked = True
        End If

        If ModVariable.c6 = "1" Then
            chkNotProvider.Checked = True
        End If

        If ModVariable.c7 = "1" Then
            chkCHARGE.Checked = True
        End If

        ' Check stays off until an import finishes; cmdImport_Click turns it on after the batch
        ' summary is written.
        cmdPrint.Enabled = False
        cmdPrint1.Enabled = False
        cmdCheck.Enabled = False

        With lsvResult

            ' Zero-width columns keep the ID in the item without showing it. The same holds for
            ' ROWID and STATUS in ListView1, where STATUS also drives the row colour.
            .Columns.Add("UPLOAD_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("แฟ้ม", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 85, HorizontalAlignment.Center)
            .Columns.Add("ข้อมูลที่นำเข้าได้", 120, HorizontalAlignment.Center)
            .Columns.Add("ร้อยละที่นำเข้าได้", 120, HorizontalAlignment.Center) 'ร้อยละ
            .Columns.Add("ข้อมูลที่ไม่ผ่าน", 120, HorizontalAlignment.Center)
            .Columns.Add("ผ่านร้อยละ", 120, HorizontalAlignment.Center) ' ร้อยละ

        End With

        lsvResult.View = View.Details
        lsvResult.GridLines = True

        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ไฟล์ที่นำเข้า", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่นำเข้า", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวนแฟ้ม", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูลนำเข้า", 120, HorizontalAlignment.Center) 'จำนวนนำเข้า
            .Columns.Add("จำนวนข้อมูลที่ผ่าน", 120, HorizontalAlignment.Center) ' จำนวนสำเร็จ
            .Columns.Add("จำนวนข้อมูลที่ไม่ผ่าน", 120, HorizontalAlignment.Center) 'จำนวน error
            .Columns.Add("ผู้นำเข้า", 150, HorizontalAlignment.Center)
            .Columns.Add("STATUS", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ShowData()

    End Sub ' Load Form

    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        ' The 43 files arrive as one zip archive of '|'-separated text files.
        Dim dlg As New OpenFileDialog
        dlg.Filter = "43 แฟ้ม (*.zip)|*.zip"
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFilename.Text = dlg.FileName
            tmpFilename = System.IO.Path.GetFileName(dlg.FileName)
        End If
    End Sub

    Private Sub cmdImport_Click(sender As System.Object, e As System.EventArgs) Handles cmdImport.Click
        ' This guards against an empty box as well as a typed path that does not exist, before any
        ' folder is touched.
        If txtFilename.Text = "" OrElse Not System.IO.File.Exists(txtFilename.Text) Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The archive is unpacked into Import\<zip name>; fileListUC and chkFileList are the
            ' parallel lists of upper-case file names and paths that ImportText2 reads. The name
            ' comes from the box, which the user may also type into.
            tmpFilename = System.IO.Path.GetFileName(txtFilename.Text)
            tmpSubDir = System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "Import"), System.IO.Path.GetFileNameWithoutExtension(tmpFilename))
            ' Clearing an earlier extraction of a same-named archive keeps stale .txt files from
            ' being picked up again by the search below.
            If System.IO.Directory.Exists(tmpSubDir) Then System.IO.Directory.Delete(tmpSubDir, True)
            ClsUnzip.unzip.ExtractArchive(txtFilename.Text, tmpSubDir)
            ' AllDirectories also finds files the archive stores inside subfolders. With no .txt
            ' files, the ReDim calls below yield empty arrays.
            fileList = System.IO.Directory.GetFiles(tmpSubDir, "*.txt", System.IO.SearchOption.AllDirectories)
            ReDim chkFileList(fileList.Length - 1)
            ReDim fileListUC(fileList.Length - 1)
            For i As Integer = 0 To fileList.Length - 1
                chkFileList(i) = fileList(i)
                ' The extension is dropped and the name upper-cased, so "person.txt" becomes
                ' "PERSON", the form the Select Case below matches against.
                fileListUC(i) = System.IO.Path.GetFileNameWithoutExtension(fileList(i)).ToUpper
            Next

            ImportText2()

            ' Each file that ImportText2 logged in m_upload is merged from its TMP_ table into
            ' the m_ table, in the order it was imported.
            Dim dsFiles As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("FILENAME,AMOUNT", "m_upload", " WHERE UPLOAD_ID = '" & tmpROWID & "'")
            sumALL = 0
            For Each rw As DataRow In dsFiles.Tables(0).Rows
                ' Val turns a blank or non-numeric AMOUNT into 0, so sumALL counts only numeric
                ' amounts. For example, rows of 120, "" and 35 give 155.
                sumALL = sumALL + CInt(Val(rw("AMOUNT").ToString))
                ' A FILENAME not listed here is skipped silently, so its rows stay in the
                ' temporary table and are not merged.
                Select Case rw("FILENAME").ToString
                    Case "PERSON" : CheckPERSON()
                    Case "HOME" : CheckHome()
                    Case "PROVIDER" : CheckProvider()
                    Case "ADDRESS" : CheckADDRESS()
                    Case "DRUGALLERGY" : CheckDRUGALLERGY()
                    Case "CARD" : CheckCARD()
                    Case "DEATH" : CheckDEATH()
                    Case "SERVICE" : CheckSERVICE()
                    Case "APPOINTMENT" : CheckAPPOINTMENT()
                    Case "DIAGNOSIS_OPD" : CheckDIAGNOSIS_OPD()
                    Case "DIAGNOSIS_IPD" : CheckDIAGNOSIS_IPD()
                    Case "PROCEDURE_OPD" : CheckPROCEDURE_OPD()
                    Case "PROCEDURE_IPD" : CheckPROCEDURE_IPD()
                    Case "DRUG_OPD" : CheckDRUG_OPD()
                    Case "DRUG_IPD" : CheckDRUG_IPD()
                    Case "LABFU" : CheckLABFU()
                    Case "CHARGE_OPD" : CheckCHARGE_OPD()
                    Case "CHARGE_IPD" : CheckCHARGE_IPD()
                    Case "EPI" : CheckEPI()
                    Case "FP" : CheckFP()
                    Case "PRENATAL" : CheckPRENATAL()
                    Case "ANC" : CheckANC()
                    Case "LABOR" : CheckLABOR()
                    Case "NEWBORN" : CheckNEWBORN()
                    Case "ACCIDENT" : CheckACCIDENT()
                    Case "SURVEILLANCE" : CheckSURVEILLANCE()
                    Case "WOMEN" : CheckWOMEN()
                    Case "NUTRITION" : CheckNUTRITION()
                    Case "POSTNATAL" : CheckPOSTNATAL()
                    Case "NEWBORNCARE" : CheckNEWBORNCARE()
                    Case "DENTAL" : CheckDENTAL()
                    Case "SPECIALPP" : CheckSPECIALPP()
                    Case "NCDSCREEN" : CheckNCDSCREEN()
                    Case "CHRONIC" : CheckCHRONIC()
                    Case "CHRONICFU" : CheckCHRONICFU()
                    Case "COMMUNITY_SERVICE" : CheckCOMMUNITY_SERVICE()
                    Case "DISABILITY" : CheckDISABILITY()
                    Case "REHABILITATION" : CheckREHABILITATION()
                    Case "VILLAGE" : CheckVILLAGE()
                    Case "COMMUNITY_ACTIVITY" : CheckCOMMUNITY_ACTIVITY()
                    Case "ADMISSION" : CheckADMISSION()
                    Case "ICF" : CheckICF()
                    Case "FUNCTIONAL" : CheckFUNCTIONAL()
                End Select
            Next
            ' The clinic step runs once per batch, after every per-file merge, and only when its
            ' option box is ticked.
            If chkClinic.Checked = True Then CheckClinic()

            ' The summary row stores the number of logged files and the summed AMOUNT under the
            ' same batch ID used above. ShowData later reads it back from m_files_upload.
            ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_FILE_UPLOAD(tmpROWID, tmpFilename, "0", "", tmpNow2, dsFiles.Tables(0).Rows.Count, sumALL, vUSERID)
            sbr1.Text = "นำเข้าข้อมูลเสร็จเรียบร้อยแล้ว"
            ' The batch waits for cmdCheck, which enables Browse and Import again.
            cmdBrowse.Enabled = False
            cmdImport.Enabled = False
            cmdCheck.Enabled = True
        Catch ex As Exception
            ' An exception at any step stops the remaining merges and the summary insert, and
            ' Browse and Import stay enabled so the user can retry.
            MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The history is refreshed whether the import succeeded or failed, and the wait cursor is
        ' always restored afterwards.
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ShowData()

        ' IFNULL turns missing AMOUNT, PASS and NOTPASS into 0, so DisplayData2 can format those
        ' three without DBNull checks. Newest batches come first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,FILENAME,DATE_SEND,FILE_AMOUNT,IFNULL(AMOUNT,0) AS AMOUNT,IFNULL(PASS,0) AS PASS,IFNULL(NOTPASS,0) AS NOTPASS,USER_REC,STATUS", " m_files_upload ", " ORDER BY DATE_SEND DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' "#,##0" adds thousands separators, so 1234 rows show as "1,234".
            Label2.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0") + " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim DataArray() As String = Nothing
        Dim dr As DataRow
        Dim itm As ListViewItem
        Dim launchdate As Date
        sumCount = 0
        sumError = 0
        Try
            Dim i As Integer

            ' clear list before add data to list
            ListView1.Items.Clear()
            ' Each row becomes one item whose text is the hidden ROWID. Its sub-items must be
            ' added in the same order as the columns built in Load, or values land under the wrong
            ' headings.
            For i = 0 To ds.Tables(0).Rows.Count - 1 Step 1

                dr = ds.Tables(0).Rows(i)
                ' update list from datatable
                itm = ListView1.Items.Add(dr("ROWID"))
                ' add item to listview each column
                If Not (IsDBNull(dr("FILENAME"))) Then
                    itm.SubItems.Add(dr("FILENAME"))
                Else
                    itm.SubItems.Add("")
                End If

                If Not (IsDBNull(dr("DATE_SEND"))) Then
                    ' The first four characters are a year, which VB converts to a number before
                    ' adding 543. That sum is joined to the next ten characters to make a 14-digit
                    ' string. For example, "20240315093000" becomes "25670315093000" before
                    ' parsing. A DATE_SEND shorter than 14 characters makes Substring throw; the
                    ' Catch then shows Error002 and the rows after it are not listed.
                    launchdate = Date.ParseExact((dr("DATE_SEND").ToString.Substring(0, 4) + 543) & dr("DATE_SEND").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
                    itm.SubItems.Add(launchdate.ToString("d MMM yyyy HH:mm:ss"))
                Else
                    itm.SubItems.Add("")
                End If

                If Not (IsDBNull(dr("FILE_AMOUNT"))) Then
                    itm.SubItems.Add(dr("FILE_AMOUNT"))
                Else
                    itm.SubItems.Add("")
                End If

                ' These values arrive as 0 when NULL, thanks to IFNULL. Only an empty string falls
                ' back to "0"; anything that is not numeric makes CInt throw into the Catch.
                If dr("AMOUNT") <> "" Then
                    itm.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                If dr("PASS") <> "" Then
                    itm.SubItems.Add(CInt(dr("PASS")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                If dr("NOTPASS") <> "" Then
                    itm.SubItems.Add(CInt(dr("NOTPASS")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                If Not (IsDBNull(dr("USER_REC"))) Then
                    ' Each row makes its own lookup to show the user's name instead of the stored
                    ' ID.
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(dr("USER_REC")))
                Else
                    itm.SubItems.Add("")
                End If

                ' Even-indexed rows get the striped colour first, so the STATUS check below can
                ' override it. A row with STATUS "1" shows green-yellow whatever its position.
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

                If Not (IsDBNull(dr("STATUS"))) Then
                    itm.SubItems.Add(dr("STATUS"))
                Else
                    itm.SubItems.Add("")
                End If

                If Not (IsDBNull(dr("STATUS"))) Then
                    If dr("STATUS") = "1" Then
                        itm.BackColor = Color.GreenYellow
                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
