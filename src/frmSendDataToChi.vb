' Exports outpatient claim data for a chosen date range into three pipe-delimited text files
' inside an XML-like envelope, zips them, and logs each export in r_files_send_chi. The optSSS and
' optOFC modes change the filters (a fixed INSTYPE, station and hospital for SSS; a non-empty
' VERCODE for OFC), the folder and zip names, and the PayPlan attribute. cmdSend_Click drives a
' run. It first sets the form-level fields SessionID, tmpFolder, tmpFile, tmpINSTYPE, tmpDate1,
' tmpDate2 and RecCount, then calls DecodeCID, BillTran, BillDisp and OPServices in that order,
' and each of those reads the fields. The history list is rebuilt through ShowData or the station
' handler, both of which feed DisplayData2. The export folder is kept per mode in a positional
' child node of the configuration XML.
Imports System.IO
Imports System.Text
Imports System.Data
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Public Class frmSendDataToChi

    ''' <summary>
    ''' Name of the per-export subfolder under the folder in TextBox1, e.g.
    ''' SSSOP_20240101_20240131_0000042. It is set in cmdSend_Click and read by every export method
    ''' and by the zip step.
    ''' </summary>
    Dim tmpFolder As String = ""
    ''' <summary>
    ''' Eight-digit date suffix shared by the three text file names. It is built from today's date
    ''' with the year lowered by 543.
    ''' </summary>
    Dim tmpFile As String = ""
    ''' <summary>
    ''' Full paths of the three generated files. Each export method sets its own path before writing
    ''' and hashes that file afterwards.
    ''' </summary>
    Dim tmpBillTran As String = ""
    Dim tmpBillDisp As String = ""
    Dim tmpOPServices As String = ""
    ''' <summary>
    ''' Timestamp written into every file header. It is assigned only in the Load handler, so it
    ''' holds the time the form opened, not the time of the export.
    ''' </summary>
    Dim GentDT As String = ""
    ''' <summary>
    ''' Service-date bounds in yyyyMMdd form. The queries compare them as strings against DATE_SERV,
    ''' so both sides need the same eight-digit layout.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Seven-digit, zero-padded counter, one above the highest SESSIONID stored for the current
    ''' mode.
    ''' </summary>
    Dim SessionID As String = ""
    ''' <summary>
    ''' Record count written into each file header. cmdSend_Click, BillDisp and OPServices each
    ''' reassign it, so each header carries the value current when that file is written.
    ''' </summary>
    Dim RecCount As String = ""
    ''' <summary>
    ''' INSTYPE filter value. SSS compares the whole column to it; OFC compares only the first
    ''' character.
    ''' </summary>
    Dim tmpINSTYPE As String = ""
    ''' <summary>
    ''' Filled by ListView2Action from the selected history row: hidden column 0 for the row id and
    ''' column 7 for the folder path.
    ''' </summary>
    Dim tmpRowID As String = ""
    Dim tmpPath As String = ""

    Private Sub frmSendDataToChi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ISO-like format gives yyyy-MM-ddTHH:mm:ss. The next line lowers the four-digit year
        ' by 543, e.g. 2567-01-15T09:30:00 becomes 2024-01-15T09:30:00.
        Dim Tdate As String = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss")
        GentDT = CStr(CDbl(Tdate.Substring(0, 4)) - 543) & Tdate.Substring(4)

        With ListView2

            ' A width of 0 hides ROWID while keeping it at sub-item index 0. The column order here
            ' must match DisplayData2 and the two option handlers, because ListView2Action reads
            ' the path at index 7.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("สถานี", 100, HorizontalAlignment.Center)
            .Columns.Add("HMAIN", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่ง", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อไฟล์ที่ส่ง", 300, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 100, HorizontalAlignment.Center)
            .Columns.Add("เงื่อนไขการส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("ตำแหน่งไฟล์", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้จัดทำ", 180, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Try
            Dim xmldoc As New Xml.XmlDocument
            ' The default export folder comes from the first DBMS node, by child position: index 8
            ' for SSS and index 7 otherwise. cmdSend_Click writes back to the same index, so
            ' reordering those XML children would mix up the folders.
            xmldoc.Load(ClsVariableShare.XmlSpeak)
            Dim xmlnodelist As Xml.XmlNodeList

            xmlnodelist = xmldoc.SelectNodes("/Configuration/Configurations/DBMS")

            If optSSS.Checked = True Then
                TextBox1.Text = xmlnodelist(0).ChildNodes(8).InnerText.ToString
            Else
                TextBox1.Text = xmlnodelist(0).ChildNodes(7).InnerText.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        'combobox เลือก station
        Dim dtSat As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(" l_sso_station", " ORDER BY STATION+0 ")
        ' If the station table is empty, the combo box stays unbound and the station-based queries
        ' have no value to filter on.
        If dtSat.Tables(0).Rows.Count > 0 Then
            With cboStation
                .DataSource = dtSat.Tables(0)
                .DisplayMember = "STATION"
                .ValueMember = "STATION"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted.
                ' txtHospCode therefore stays unfilled until the user commits a station choice,
                ' and an SSS export is refused until then.
                .SelectedIndex = 0
            End With

        End If

    End Sub

    ''' <summary>
    ''' Reloads the export history for the current mode. CheckBox1 chooses between all rows and the
    ''' 20 most recent, and DisplayData2 renders the result.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim dtsservice As DataSet
        If optSSS.Checked = True Then
            If CheckBox1.Checked = True Then
                ' For SSS, the station is stored in the FILE_AMOUNT column (see the insert in
                ' cmdSend_Click), so the history is filtered by the selected station. A text sort
                ' on SESSIONID matches numeric order because the values are zero-padded to seven
                ' digits.
                dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'SSS' AND FILE_AMOUNT = '" & cboStation.SelectedValue & "' ORDER BY SESSIONID DESC")
            Else
                dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'SSS' AND FILE_AMOUNT = '" & cboStation.SelectedValue & "' ORDER BY SESSIONID DESC LIMIT 20 ")
            End If

        Else
            If CheckBox1.Checked = True Then
                ' OFC history is not filtered by station. cmdSend_Click still stores the station
                ' value in FILE_AMOUNT for OFC rows.
                dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'OFC' ORDER BY SESSIONID DESC")
            Else
                dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'OFC' ORDER BY SESSIONID DESC LIMIT 20 ")
            End If


        End If
        ' With no rows, the list is cleared here instead of in DisplayData2, so stale items from
        ' the other mode do not remain.
        If dtsservice.Tables(0).Rows.Count > 0 Then
            DisplayData2(dtsservice)

            Label2.Text = "จำนวน " & dtsservice.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds ListView2 with one item per log row, in the same column order as the headers. A
    ''' null column becomes an empty string or "0" depending on the column. Any exception stops the
    ''' loop, keeps the items added so far and shows the Error002 message.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryData() As String = Nothing
        Try
            'clear listview
            ListView2.Items.Clear()
            Dim dr As DataRow
            Dim lvwItem As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' The row id becomes the item text, which is sub-item 0 that ListView2Action reads
                ' back.
                lvwItem = ListView2.Items.Add(dr.Item("ROWID"))

                If Not IsDBNull(dr.Item("FILE_AMOUNT")) Then
                    lvwItem.SubItems.Add(dr.Item("FILE_AMOUNT"))
                    ' The second visible column shows the name that SELECT_NAME_SSS_STATION
                    ' returns for the stored station value.
                    lvwItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_SSS_STATION(ds.Tables(0).Rows(i)!FILE_AMOUNT))
                Else
                    lvwItem.SubItems.Add("")
                    lvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("D_UPDATE")) Then
                    ' cmdSend_Click stores D_UPDATE with the year lowered by 543, and 543 is added
                    ' back here. For example, 20240115093000 becomes 2567 followed by 0115093000,
                    ' which is parsed as yyyyMMddHHmmss in the current culture and shown as d MMM
                    ' yyyy HH:mm:ss. A value shorter than 14 characters throws and ends the loop
                    ' through the catch.
                    lvwItem.SubItems.Add(DateTime.ParseExact((CDbl(ds.Tables(0).Rows(i)!D_UPDATE.ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(i)!D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                Else
                    lvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("FILENAME")) Then
                    lvwItem.SubItems.Add(dr.Item("FILENAME"))
                Else
                    lvwItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("AMOUNT")) Then
                    ' The record count gets thousands separators, e.g. 1234 is shown as 1,234.
                    lvwItem.SubItems.Add(CInt(dr.Item("AMOUNT")).ToString("#,##0"))
                Else
                    lvwItem.SubItems.Add("0")
                End If

                If Not IsDBNull(dr.Item("DATE_SEND")) Then
                    ' DATE_SEND holds the picker range text "dd/MM/yyyy - dd/MM/yyyy" that
                    ' cmdSend_Click stored.
                    lvwItem.SubItems.Add(dr.Item("DATE_SEND"))
                Else
                    lvwItem.SubItems.Add("0")
                End If

                If Not IsDBNull(dr.Item("PATH")) Then
                    ' Paths are stored with forward slashes and turned back into backslashes here.
                    ' The double-click handler passes this text straight to explorer.
                    lvwItem.SubItems.Add(ds.Tables(0).Rows(i)!PATH.ToString.Replace("/", "\"))
                Else
                    lvwItem.SubItems.Add("0")
                End If

                If Not IsDBNull(dr.Item("USER_REC")) Then
                    ' USER_REC holds the user id and is shown as the name returned by
                    ' SELECT_NAME_USERID.
                    lvwItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(CStr(dr.Item("USER_REC"))))
                Else
                    lvwItem.SubItems.Add("")
                End If

                If lvwItem.Index Mod 2 = 0 Then lvwItem.BackColor = Color.MintCream 'แถวคู่ให้มีสีพื้นหลัง

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the columns for OFC, with the station and HMAIN columns at width 0. Keeping the
    ''' same nine columns keeps sub-item indexes aligned with DisplayData2 and ListView2Action.
    ''' </summary>
    Private Sub optOFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOFC.Click
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("สถานี", 0, HorizontalAlignment.Center)
            .Columns.Add("HMAIN", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่ง", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อไฟล์ที่ส่ง", 300, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 100, HorizontalAlignment.Center)
            .Columns.Add("เงื่อนไขการส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("ตำแหน่งไฟล์", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้จัดทำ", 180, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowData()

        ' Panel1 is disabled in OFC mode and re-enabled by optSSS_Click.
        Panel1.Enabled = False
        Try
            Dim xmldoc As New Xml.XmlDocument
            xmldoc.Load(ClsVariableShare.XmlSpeak)
            Dim xmlnodelist As Xml.XmlNodeList
            xmlnodelist = xmldoc.SelectNodes("/Configuration/Configurations/DBMS")
            ' This is the same child-index choice as in Load, driven by the current state of
            ' optSSS, so switching modes loads that mode's saved folder.
            If optSSS.Checked = True Then
                TextBox1.Text = xmlnodelist(0).ChildNodes(8).InnerText.ToString
            Else
                TextBox1.Text = xmlnodelist(0).ChildNodes(7).InnerText.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the visible station and HMAIN columns, reloads the SSS history and the SSS folder,
    ''' and re-enables Panel1.
    ''' </summary>
    Private Sub optSSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSSS.Click
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("สถานี", 100, HorizontalAlignment.Center)
            .Columns.Add("HMAIN", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่ง", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อไฟล์ที่ส่ง", 300, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 100, HorizontalAlignment.Center)
            .Columns.Add("เงื่อนไขการส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("ตำแหน่งไฟล์", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้จัดทำ", 180, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowData()

        Panel1.Enabled = True
        Try
            Dim xmldoc As New Xml.XmlDocument
            xmldoc.Load(ClsVariableShare.XmlSpeak)
            Dim xmlnodelist As Xml.XmlNodeList
            xmlnodelist = xmldoc.SelectNodes("/Configuration/Configurations/DBMS")
            If optSSS.Checked = True Then
                TextBox1.Text = xmlnodelist(0).ChildNodes(8).InnerText.ToString
            Else
                TextBox1.Text = xmlnodelist(0).ChildNodes(7).InnerText.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling CheckBox1 switches between the full history and the latest 20 rows.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        ShowData()
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The dialog result is not checked, so TextBox1 takes whatever SelectedPath holds after
        ' the dialog closes.
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim dt As DataSet
        Cursor.Current = Cursors.WaitCursor

        If optSSS.Checked = True Then
            ' Underscores are stripped before the empty test, so a code made only of underscores
            ' counts as missing. txtHospCode is filled only by
            ' cboStation_SelectionChangeCommitted.
            If txtHospCode.Text.Replace("_", "") = "" Then
                MessageBox.Show("กรุณาเลือกหน่วยบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        If optSSS.Checked = True Then
            ' SESSIONID+0 sorts numerically. SSS and OFC keep separate counters because of the
            ' TYPE filter.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("SESSIONID ", " r_files_send_chi ", " WHERE TYPE = 'SSS' ORDER BY SESSIONID+0 DESC LIMIT 1")
        Else
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("SESSIONID ", " r_files_send_chi ", " WHERE TYPE = 'OFC' ORDER BY SESSIONID+0 DESC LIMIT 1")
        End If

        If dt.Tables(0).Rows.Count > 0 Then
            ' The highest stored value plus one is padded to seven digits, e.g. 41 becomes
            ' "0000042". With no earlier rows for this mode, numbering starts at "0000001".
            SessionID = CInt(dt.Tables(0).Rows(0)!SESSIONID + 1).ToString("0000000")
        Else
            SessionID = "0000001"
        End If

        ' This check comes before any file, folder or database change, so refusing here leaves
        ' nothing half-written.
        If TextBox1.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เก็บไฟล์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        tmpFile = Date.Now.ToString("yyyyMMdd")
        ' Today's yyyyMMdd text has its year lowered by 543, e.g. 25670115 becomes 20240115.
        tmpFile = CStr(tmpFile.ToString.Substring(0, 4) - 543) & tmpFile.ToString.Substring(4, 4)

        If optSSS.Checked = True Then
            ' The folder name uses the picker dates as the culture formats them, without the 543
            ' shift, plus the session number. For example: SSSOP_25670101_25670131_0000042.
            tmpFolder = "SSSOP_" & (DateTimePicker1.Value.ToString("yyyyMMdd")) & "_" & (DateTimePicker2.Value.ToString("yyyyMMdd")) & "_" & SessionID
            tmpINSTYPE = "4200"
        Else
            tmpFolder = "CSMBS_" & (DateTimePicker1.Value.ToString("yyyyMMdd")) & "_" & (DateTimePicker2.Value.ToString("yyyyMMdd")) & "_" & SessionID
            tmpINSTYPE = "1"
        End If

        ' The query bounds, by contrast, have their year lowered by 543, e.g. 25670101 becomes
        ' 20240101.
        tmpDate1 = CStr(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        'ตรวจสอบจำนวน
        If optSSS.Checked = True Then
            ' This count becomes the RecCount in the BILLTRAN header. It uses the same exclusions
            ' as the export queries: status '8' rows, zero prices, and SEQs already listed in
            ' m_chi_rep_a for stations starting with A.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE(" COUNT(*) AS M_COUNT ", " m_service a JOIN m_person b ON(a.PID = b.PID)  ", "  WHERE a.STATUS_AF <> '8' AND INSTYPE = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND PRICE+0 > 0 AND SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%' ) AND MAIN = '" & txtHospCode.Text & "' ")
        Else
            ' OFC counts only services that have a row in m_ofc_vercode, and matches INSTYPE by
            ' its first character.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE(" COUNT(*) AS M_COUNT ", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_ofc_vercode c ON(a.SEQ = c.SEQ)  ", "  WHERE a.STATUS_AF <> '8' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%' ) ")
        End If

        ' COUNT(*) returns one row even when nothing matches, so RecCount becomes "0" in that
        ' case.
        If dt.Tables(0).Rows.Count > 0 Then
            RecCount = CStr(dt.Tables(0).Rows(0)!M_COUNT)
        End If

        ' The folder must exist before the exports open their StreamWriters in it.
        If Not Directory.Exists(TextBox1.Text & "\" & tmpFolder) Then
            Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder)
        End If

        'ถอดรหัส CID
        DecodeCID()


        '-----------
        ' สร้าง export BILLTRAN
        BillTran()

        ' สร้าง export BILLDISP
        BillDisp()

        ' สร้าง export OPServices
        OPServices()

        '-----------
        '------------------------------------------------------
        'Zip File
        Dim MyZipName As String = ""

        ' The zip is written into the same folder as the text files, which is why the loop below
        ' must skip it.
        Dim NumMyZipStream As IO.FileStream
        ' The station value is padded to two digits, e.g. 3 becomes "03". OFC zip names use a
        ' fixed "01" instead.
        Dim stationName As String = CInt(cboStation.SelectedValue).ToString("00")
        ' MySQL_Sysdate is treated as a digit string at least 14 long. The year is lowered by 543
        ' and the rest joined as MMdd-HHmmss, e.g. 25670115093000 becomes 20240115-093000.
        Dim SYSDATE As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4) & "-" & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(8, 6)
        If optSSS.Checked = True Then
            ' For example: the hospital code, then _SSOPBIL_0042_03_20240115-093000. The session
            ' number is cut to four padded digits here, while folders and headers use seven.
            MyZipName = vHcode & "_SSOPBIL_" & CInt(SessionID).ToString("0000") & "_" & stationName & "_" & SYSDATE
        Else
            MyZipName = vHcode & "_CSOPBIL_" & CInt(SessionID).ToString("0000") & "_01_" & SYSDATE
        End If
        Dim ExtTxt As String = ".txt"
        NumMyZipStream = File.Create(TextBox1.Text & "\" & tmpFolder & "\" & MyZipName + ".zip")
        Dim MyZips As ZipOutputStream = New ZipOutputStream(NumMyZipStream)
        ' Level 9 is SharpZipLib's highest compression setting.
        MyZips.SetLevel(9)

        ' Every file already in the folder is added, which normally means the three text files
        ' just written.
        Dim MyZipFiles() As String = Directory.GetFiles(TextBox1.Text & "\" & tmpFolder & "\")
        Dim MikeLine As String
        Dim Mikebg As FileInfo
        For Each MikeLine In MyZipFiles
            Dim MikeName As String = MikeLine
            ' เช็คชื่อไฟล์เพื่อไม่ให้ Zip ซ้ำ
            Mikebg = New FileInfo(MikeLine)
            ' This skips the archive being written, which would otherwise be read into itself.
            If Path.GetFileName(MikeName) <> MyZipName + ".zip" Then
                Dim MyZipStreamName As String = ZipEntry.CleanName(MikeLine)
                Dim ZEntry As ZipEntry
                ' Entries use the bare file name, so the archive has no folder structure.
                ZEntry = New ZipEntry(Path.GetFileName(MikeLine))
                ' The entry carries the file's last-write time and length, taken from the
                ' FileInfo.
                ZEntry.DateTime = Mikebg.LastWriteTime
                ZEntry.Size = Mikebg.Length
                MyZips.PutNextEntry(ZEntry)
                ' A buffer of 1,000,000 bytes is reused by StreamUtils.Copy for the chunked copy
                ' of each file.
                Dim [MyBase](999999) As Byte
                Using NumMyStream As FileStream = File.OpenRead(MikeLine)
                    StreamUtils.Copy(NumMyStream, MyZips, [MyBase])
                End Using

                ' Each entry must be closed before PutNextEntry starts the next one.
                MyZips.CloseEntry()
            End If
        Next

        ' With IsStreamOwner set, closing the zip stream also closes the underlying FileStream
        ' created above.
        MyZips.IsStreamOwner = True

        MyZips.Close()

        Dim tmpIsSSS As String = ""
        Dim tmpType As String
        ' This is the human-readable range stored in DATE_SEND and shown in the history list.
        Dim tmpDate As String = DateTimePicker1.Value.ToString("dd/MM/yyyy") & " - " & DateTimePicker2.Value.ToString("dd/MM/yyyy")
        If optSSS.Checked = True Then
            tmpIsSSS = "SSS"
        Else
            tmpIsSSS = "OFC"
        End If
        ' The 14-digit server timestamp with its year lowered by 543 is stored in D_UPDATE.
        ' DisplayData2 adds the 543 back for display.
        tmpType = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' AMOUNT receives RecCount as it stands after all three exports, which is OPServices' row
        ' count when it found rows. PATH goes through SqlText after backslashes become forward
        ' slashes. The station value goes to FILE_AMOUNT in both modes.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_files_send_chi (SESSIONID,FILENAME,DATE_SEND,TYPE,AMOUNT,PATH,USER_REC,D_UPDATE,FILE_AMOUNT)", "'" & SessionID & "','" & MyZipName & ".zip" & "','" & tmpDate & "','" & tmpIsSSS & "','" & RecCount & "','" & SqlText((TextBox1.Text & "\" & tmpFolder).ToString.Replace("\", "/")) & "','" & vUSERID & "','" & tmpType & "','" & cboStation.SelectedValue & "'")

        ' The chosen folder is saved to the same positional child used by Load and the option
        ' handlers, but only after a complete export. Errors here are not caught.
        Dim xmldoc As New Xml.XmlDocument
        xmldoc.Load(ClsVariableShare.XmlSpeak)
        Dim xmlnodelist As Xml.XmlNodeList
        xmlnodelist = xmldoc.SelectNodes("/Configuration/Configurations/DBMS")
        If optSSS.Checked = True Then
            xmlnodelist(0).ChildNodes(8).InnerText = TextBox1.Text
        Else
            xmlnodelist(0).ChildNodes(7).InnerText = TextBox1.Text
        End If
        xmldoc.Save(ClsVariableShare.XmlSpeak)
        ' The refresh shows the row just inserted at the top, because the history is sorted by
        ' SESSIONID descending.
        ShowData()
        Cursor.Current = Cursors.Default
        MessageBox.Show("ส่งออกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Writes the BILLTRAN file. It has a header, one summary line per qualifying service, and a
    ''' BillItems section that lists each service's drugs, procedures, labs and charge-12 items. The
    ''' file ends with a checksum trailer.
    ''' </summary>
    Private Sub BillTran()
        Dim dtsservice As DataSet
        Dim dtlabfu As DataSet
        Dim i As Integer
        ' The file is named BILLTRAN plus tmpFile, e.g. BILLTRAN20240115.txt, inside tmpFolder.
        tmpBillTran = TextBox1.Text & "\" & tmpFolder & "\BILLTRAN" & tmpFile & ".txt"
        Dim stationName As String = ""
        stationName = CInt(cboStation.SelectedValue).ToString("00")

        Dim hmain As String = ""
        Dim tmpSeq As String = ""
        Dim tmpPid As String = ""
        Dim tmpDateServ As String = ""
        Dim tmpDrugPrice3 As String = ""
        Dim tmpPrice As String = ""
        Dim Price As String = ""

        Dim tmpDrug_INSCL As String = ""
        Dim tmpDrug_CAGCODE As String = ""
        Dim tmpDrug_PRODCAT As String = ""

        Dim tmpDrug_DNAME As String = ""
        Dim tmpDrug_QTY As String = ""
        Dim tmpDrug_PRICE As String = ""

        Dim tmpCID As String = ""
        Dim tmpNAME As String = ""

        ' The declaration below names windows-874, but the bytes are written with
        ' Encoding.Default, the system ANSI code page under .NET Framework. The two agree only
        ' where that code page is 874.
        Dim fsCash As New StreamWriter(tmpBillTran, False, Encoding.Default)
        fsCash.WriteLine("<?xml version=""1.0"" encoding=""windows-874""?>")
        If optSSS.Checked = True Then
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""SS"" Version=""0.93"">")
        Else
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""CS"" Version=""0.93"">")
        End If
        fsCash.WriteLine("<Header>")
        fsCash.WriteLine("<HCODE>" & vHcode & "</HCODE>")
        fsCash.WriteLine("<HNAME>" & vHname & "</HNAME>")
        fsCash.WriteLine("<DATETIME>" & GentDT & "</DATETIME>")
        fsCash.WriteLine("<SESSNO>" & SessionID & "</SESSNO>")
        ' RecCount here is still the value counted in cmdSend_Click.
        fsCash.WriteLine("<RECCOUNT>" & RecCount & "</RECCOUNT>")
        fsCash.WriteLine("</Header>")
        fsCash.WriteLine("<BILLTRAN>")

        If optSSS.Checked = True Then
            ' PRICE is returned as PRICE minus ACTUALPAY, so the Price field written below is the
            ' net amount. Rows are ordered by service date and time.
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" DATE_SERV,TIME_SERV,SEQ,a.PID,(PRICE-ACTUALPAY) AS PRICE,ACTUALPAY,(PRICE-ACTUALPAY) AS CLAIM,b.CID,NAME,LNAME,MAIN,PAYPRICE", " m_service a JOIN m_person b ON(a.PID = b.PID) ", "  WHERE a.STATUS_AF <> '8' AND INSTYPE = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ORDER BY DATE_SERV,TIME_SERV ")
        Else
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" DATE_SERV,TIME_SERV,a.SEQ,a.PID,(PRICE-ACTUALPAY) AS PRICE,ACTUALPAY,(PRICE-ACTUALPAY) AS CLAIM,b.CID,NAME,LNAME,MAIN,PAYPRICE,IFNULL(VERCODE,'') AS VERCODE", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_ofc_vercode c ON(a.SEQ = c.SEQ) ", "  WHERE a.STATUS_AF <> '8' AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ORDER BY DATE_SERV,TIME_SERV ")
        End If

        If dtsservice.Tables(0).Rows.Count > 0 Then
            For i = 0 To dtsservice.Tables(0).Rows.Count - 1
                ' DATE_SERV is read as yyyyMMdd and TIME_SERV as HHmmss, e.g. 20240115 and 093000
                ' become 2024-01-15T09:30:00. Shorter values throw.
                tmpDateServ = (dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(0, 4) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(4, 2) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(6, 2))
                tmpDateServ = tmpDateServ & "T" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(0, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(2, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(4, 2)

                tmpSeq = dtsservice.Tables(0).Rows(i)!SEQ
                tmpPid = dtsservice.Tables(0).Rows(i)!PID
                Price = dtsservice.Tables(0).Rows(i)!PRICE
                tmpPrice = dtsservice.Tables(0).Rows(i)!ACTUALPAY
                ' CID, first name and last name are read from m_person and passed through Decode
                ' here. The send_person rows prepared by DecodeCID are not read.
                tmpCID = Decode(dtsservice.Tables(0).Rows(i)!CID)
                tmpNAME = Decode(dtsservice.Tables(0).Rows(i)!NAME) & " " & Decode(dtsservice.Tables(0).Rows(i)!LNAME)
                hmain = dtsservice.Tables(0).Rows(i)!MAIN
                tmpDrugPrice3 = CDbl(dtsservice.Tables(0).Rows(i)!CLAIM).ToString("0.00")
                ' Despite the variable name, PAYPRICE is what is written as the last field of the
                ' line.
                tmpDrug_CAGCODE = dtsservice.Tables(0).Rows(i)!PAYPRICE
                If optSSS.Checked = True Then
                    ' SSS lines start with the two-digit station code, leave the VERCODE slot
                    ' empty and carry the fixed value 80.
                    fsCash.WriteLine("" & stationName & "||" & tmpDateServ & "|" & vHcode & "|" & tmpSeq & "||" & tmpPid & "||" & Price & "|" & tmpPrice & "||A|" & tmpCID & "|" & tmpNAME & "|" & hmain & "|80|" & Price & "||" & tmpDrug_CAGCODE & "")
                Else
                    ' OFC lines start with 01, fill the VERCODE slot and carry the fixed value 10.
                    fsCash.WriteLine("01||" & tmpDateServ & "|" & vHcode & "|" & tmpSeq & "||" & tmpPid & "||" & Price & "|" & tmpPrice & "|" & dtsservice.Tables(0).Rows(i)!VERCODE & "|A|" & tmpCID & "|" & tmpNAME & "|" & hmain & "|10|" & Price & "||" & tmpDrug_CAGCODE & "")
                End If

            Next
        End If

        fsCash.WriteLine("</BILLTRAN>")

        fsCash.WriteLine("<BillItems>")

        If optSSS.Checked = True Then
            ' This second query uses the same filters as the summary query, so BillItems covers
            ' the same SEQs as the BILLTRAN lines.
            dtlabfu = ClsBusiness.Lc_Business.SELECT_TABLE(" DATE_SERV,TIME_SERV,SEQ,a.PID,PRICE,ACTUALPAY,(PRICE-ACTUALPAY) AS CLAIM,b.CID,NAME,LNAME,MAIN,PAYPRICE", " m_service a JOIN m_person b ON(a.PID = b.PID) ", "  WHERE a.STATUS_AF <> '8' AND INSTYPE = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ORDER BY DATE_SERV,TIME_SERV ")
        Else
            dtlabfu = ClsBusiness.Lc_Business.SELECT_TABLE(" DATE_SERV,TIME_SERV,a.SEQ,a.PID,PRICE,ACTUALPAY,(PRICE-ACTUALPAY) AS CLAIM,b.CID,NAME,LNAME,MAIN,PAYPRICE", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_ofc_vercode c ON(a.SEQ = c.SEQ)  ", "  WHERE a.STATUS_AF <> '8' AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ORDER BY DATE_SERV,TIME_SERV ")
        End If


        If dtlabfu.Tables(0).Rows.Count > 0 Then
            Dim DateServ As String = ""
            Dim Division As String = ""
            For i = 0 To dtlabfu.Tables(0).Rows.Count - 1
                tmpSeq = CStr(dtlabfu.Tables(0).Rows(i)!SEQ)
                DateServ = dtlabfu.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(0, 4) & "-" & dtlabfu.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(4, 2) & "-" & dtlabfu.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(6, 2)

                Division = ""
                If dtlabfu.Tables(0).Rows(i)!MAIN = vHmainSSS Then
                    Division = "OP1"
                ElseIf dtlabfu.Tables(0).Rows(i)!MAIN <> vHmainSSS Then
                    Division = "EM1"
                End If

                '------version 2
                Dim dtd As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" DIDSTD,DNAME,(AMOUNT+0)-(IFNULL(DRUGID,0)+0) AS QTY,DRUGPRICE ", " m_drug_opd ", "  WHERE STATUS_AF <> '8' AND SEQ = '" & tmpSeq & "' AND IFNULL(DIDSTD,'') <> '' ")
                If dtd.Tables(0).Rows.Count > 0 Then
                    For sd As Integer = 0 To dtd.Tables(0).Rows.Count - 1
                        tmpDrug_CAGCODE = ClsBusiness.Lc_Business.SELECT_DRUG_CAT_CODE(dtd.Tables(0).Rows(sd)!DIDSTD)
                        tmpDrug_PRODCAT = ClsBusiness.Lc_Business.SELECT_TMT_CODE(dtd.Tables(0).Rows(sd)!DIDSTD)
                        tmpDrug_DNAME = CStr(dtd.Tables(0).Rows(sd)!DNAME)
                        tmpDrug_QTY = CDbl(dtd.Tables(0).Rows(sd)!QTY).ToString("0.00")
                        tmpDrug_PRICE = CStr(dtd.Tables(0).Rows(sd)!DRUGPRICE)
                        ' The line total is quantity times unit price, e.g. 8.00 × 2.5 = 20.00.
                        tmpDrugPrice3 = (CDbl(tmpDrug_QTY) * CDbl(dtd.Tables(0).Rows(sd)!DRUGPRICE)).ToString("0.00")
                        tmpDrug_INSCL = ""
                        ' The category depends only on the DIDSTD length: 24 characters give "3",
                        ' anything else "5".
                        If dtd.Tables(0).Rows(sd)!DIDSTD.ToString.Length = 24 Then
                            tmpDrug_INSCL = "3"
                        Else
                            tmpDrug_INSCL = "5"
                        End If
                        ' Unit price and total are each written twice, SEQ is repeated at the end,
                        ' and the last field is always OP1.
                        fsCash.WriteLine("" & tmpSeq & "|" & DateServ & "|" & tmpDrug_INSCL & "|" & tmpDrug_CAGCODE & "|" & tmpDrug_PRODCAT & "|" & tmpDrug_DNAME & "|" & tmpDrug_QTY & "|" & tmpDrug_PRICE & "|" & tmpDrugPrice3 & "|" & tmpDrug_PRICE & "|" & tmpDrugPrice3 & "|" & tmpSeq & "|OP1")
                    Next

                End If

                '--end version 2

                'm_procedure_opd
                Dim dproced As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" PROCEDCODE,DESC_THA,IFNULL(AMOUNT+0,1) AS AMOUNT,IFNULL(SERVICEPRICE+0,0) AS SERVICEPRICE ", " m_procedure_opd a JOIN l_icd9 b ON(a.PROCEDCODE = b.CODE) ", "  WHERE STATUS_AF <> '8' AND SEQ = '" & tmpSeq & "' ")
                If dproced.Tables(0).Rows.Count > 0 Then
                    For sd As Integer = 0 To dproced.Tables(0).Rows.Count - 1
                        Division = ClsBusiness.Lc_Business.SELECT_PROCED_CHARGEITEM(dproced.Tables(0).Rows(sd)!PROCEDCODE)
                        ' The charge item from SELECT_PROCED_CHARGEITEM is mapped to a letter: 11
                        ' to B, 13 to D, 15 to F, 14 to E. Any other value, 2 included, is written
                        ' unchanged.
                        If Division = "11" Then
                            Division = "B"
                        ElseIf Division = "13" Then
                            Division = "D"
                        ElseIf Division = "15" Then
                            Division = "F"
                        ElseIf Division = "14" Then
                            Division = "E"
                        ElseIf Division = "2" Then
                            Division = "2"
                        End If
                        tmpDrug_CAGCODE = (dproced.Tables(0).Rows(sd)!PROCEDCODE)
                        tmpDrug_PRODCAT = ClsBusiness.Lc_Business.SELECT_CSMBS_CODE(dproced.Tables(0).Rows(sd)!PROCEDCODE)
                        tmpDrug_DNAME = CStr(dproced.Tables(0).Rows(sd)!DESC_THA)
                        tmpDrug_QTY = ""
                        If IsDBNull(dproced.Tables(0).Rows(sd)!AMOUNT) = True Then
                            tmpDrug_QTY = "1"
                        Else
                            tmpDrug_QTY = (dproced.Tables(0).Rows(sd)!AMOUNT)
                        End If
                        ' SERVICEPRICE is the line total and is split into a unit price, e.g. 300
                        ' over a quantity of 3 gives 100.00.
                        tmpDrug_PRICE = (CDbl(dproced.Tables(0).Rows(sd)!SERVICEPRICE) / CInt(tmpDrug_QTY)).ToString("0.00")
                        tmpDrugPrice3 = CStr(dproced.Tables(0).Rows(sd)!SERVICEPRICE)


                        fsCash.WriteLine("" & tmpSeq & "|" & DateServ & "|" & Division & "|" & tmpDrug_CAGCODE & "|" & tmpDrug_PRODCAT & "|" & tmpDrug_DNAME & "|" & tmpDrug_QTY & "|" & tmpDrug_PRICE & "|" & tmpDrugPrice3 & "|" & tmpDrug_PRICE & "|" & tmpDrugPrice3 & "|" & tmpSeq & "|OP1")
                    Next
                End If

                'm_lab
                Dim dtlab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) ", "  WHERE LABTYPE <> '2' AND STATUS_AF <> '8' AND SEQ = '" & tmpSeq & "' AND (IFNULL(b.CSMBS,'') IN(SELECT CODE FROM l_nhso_sev7 WHERE MAININSCL = 'OFC')) ")
                If dtlab.Tables(0).Rows.Count > 0 Then
                    Dim tmpIns_Cscode As String
                    Dim tmpClabcode2 As String
                    Dim tmpSLAB_DESC As String
                    Dim tmpSLABPRICE3 As String
                    Dim tmpSLABPRICE As String
                    For emip As Integer = 0 To dtlab.Tables(0).Rows.Count - 1
                        ' Lab lines always use category 7 and a quantity of 1.
                        tmpIns_Cscode = "7"
                        tmpClabcode2 = dtlab.Tables(0).Rows(emip)!LAB_CODE
                        ' Despite the names, tmpSLAB_DESC holds the CSMBS code, tmpSLABPRICE holds
                        ' the lab description, and both tmpSLABPRICE3 and tmpDrug_CAGCODE hold
                        ' LABPRICE.
                        tmpSLAB_DESC = dtlab.Tables(0).Rows(emip)!CSMBS
                        tmpSLABPRICE = dtlab.Tables(0).Rows(emip)!LAB_DESC
                        tmpSLABPRICE3 = dtlab.Tables(0).Rows(emip)!LABPRICE
                        tmpDrug_CAGCODE = dtlab.Tables(0).Rows(emip)!LABPRICE
                        fsCash.WriteLine("" & tmpSeq & "|" & DateServ & "|" & tmpIns_Cscode & "|" & tmpClabcode2 & "|" & tmpSLAB_DESC & "|" & tmpSLABPRICE & "|1|" & tmpSLABPRICE3 & "|" & tmpDrug_CAGCODE & "|" & tmpSLABPRICE3 & "|" & tmpDrug_CAGCODE & "|" & tmpSeq & "|OP1")
                    Next
                End If

                'm_service_other
                Dim dtorther As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" a.CHARGEITEM,b.OTHER_CODE,b.OTHER_DESC,a.PRICE,IFNULL(CSMBS,'') AS CSMBS ", " m_service_other a JOIN l_otherprice b ON(a.CHARGELIST = b.OTHER_CODE) ", "  WHERE STATUS_AF <> '8' AND SEQ = '" & tmpSeq & "' AND a.CHARGEITEM = '12' ")
                If dtorther.Tables(0).Rows.Count > 0 Then
                    Dim tmpClabcode2 As String
                    Dim tmpSLAB_DESC As String
                    Dim tmpSLABPRICE3 As String
                    Dim tmpSLABPRICE As String
                    For r As Integer = 0 To dtorther.Tables(0).Rows.Count - 1
                        ' These variables are reused as for labs: code, CSMBS code, description,
                        ' then PRICE as both unit price and total.
                        tmpClabcode2 = dtorther.Tables(0).Rows(r)!OTHER_CODE
                        tmpSLAB_DESC = dtorther.Tables(0).Rows(r)!CSMBS
                        tmpSLABPRICE = dtorther.Tables(0).Rows(r)!OTHER_DESC
                        tmpSLABPRICE3 = dtorther.Tables(0).Rows(r)!PRICE
                        tmpDrug_CAGCODE = dtorther.Tables(0).Rows(r)!PRICE
                        Division = CStr(dtorther.Tables(0).Rows(r)!CHARGEITEM)
                        ' Because the query keeps only item 12, the category written here is C.
                        If Division = "12" Then
                            Division = "C"
                        ElseIf Division = "18" Then
                            Division = "I"
                        End If
                        fsCash.WriteLine("" & tmpSeq & "|" & DateServ & "|" & Division & "|" & tmpClabcode2 & "|" & tmpSLAB_DESC & "|" & tmpSLABPRICE & "|1|" & tmpSLABPRICE3 & "|" & tmpDrug_CAGCODE & "|" & tmpSLABPRICE3 & "|" & tmpDrug_CAGCODE & "|" & tmpSeq & "|OP1")
                    Next
                End If

            Next
        End If

        fsCash.WriteLine("</BillItems>")
        fsCash.WriteLine("</ClaimRec>")
        ' The writer must be closed before hashing, so that all buffered text is on disk when
        ' md5_hash reads the file.
        fsCash.Close()
        fsCash.Dispose()

        Dim md5 As String = ""
        md5 = md5_hash(tmpBillTran)
        ' The hash of everything written so far is appended in uppercase after the closing
        ' ClaimRec tag. Any text written after this step would not be covered by it.
        File.AppendAllText(tmpBillTran, "<?EndNote Checksum=""" & md5.ToUpper & """?>")

    End Sub

    ''' <summary>
    ''' Writes the BILLDISP file. It has a header, one Dispensing line per service that has drugs, a
    ''' DispensedItems section with one line per drug, and the same checksum trailer as BillTran.
    ''' </summary>
    Private Sub BillDisp()
        Dim dtsservice As DataSet
        Dim dtlabfu As DataSet

        If optSSS.Checked = True Then
            ' RecCount is replaced by the number of distinct SEQs with at least one drug row whose
            ' status is not '8'. This BILLDISP count can differ from the BILLTRAN one.
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" COUNT(DISTINCT(a.SEQ)) AS M_COUNT ", " m_service a JOIN m_drug_opd b ON(a.SEQ = b.SEQ) JOIN m_person c ON(a.PID = c.PID) ", "  WHERE (a.STATUS_AF <> '8' AND b.STATUS_AF <> '8') AND INSTYPE = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "'")
        Else
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" COUNT(DISTINCT(a.SEQ)) AS M_COUNT ", " m_service a JOIN m_drug_opd b ON(a.SEQ = b.SEQ) JOIN m_person c ON(a.PID = c.PID) JOIN m_ofc_vercode d ON(a.SEQ = d.SEQ)  ", "  WHERE (a.STATUS_AF <> '8' AND b.STATUS_AF <> '8') AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "'")
        End If

        If dtsservice.Tables(0).Rows.Count > 0 Then
            RecCount = CStr(dtsservice.Tables(0).Rows(0)!M_COUNT)
        End If

        tmpBillDisp = TextBox1.Text & "\" & tmpFolder & "\BILLDISP" & tmpFile & ".txt"

        Dim tmpSeq As String = ""
        Dim tmpPid As String = ""
        Dim tmpDateServ As String = ""
        Dim RepNo As String = ""
        Dim tmpDrugPrice3 As String = ""
        Dim Division As String

        Dim tmpDrug_INSCL As String
        Dim tmpDrug_DIDStd As String = ""
        Dim tmpDrug_CAGCODE As String = ""
        Dim tmpDrug_PRODCAT As String = ""

        Dim tmpDrug_DNAME As String = ""
        Dim tmpDrug_QTY As String = ""
        Dim tmpDrug_PRICE As String = ""

        Dim tmpCID As String = ""

        Dim fsCash As New StreamWriter(tmpBillDisp, False, Encoding.Default)
        fsCash.WriteLine("<?xml version=""1.0"" encoding=""windows-874""?>")
        If optSSS.Checked = True Then
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""SS"" Version=""0.93"">")
        Else
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""CS"" Version=""0.93"">")
        End If
        fsCash.WriteLine("<Header>")
        fsCash.WriteLine("<HCODE>" & vHcode & "</HCODE>")
        fsCash.WriteLine("<HNAME>" & vHname & "</HNAME>")
        fsCash.WriteLine("<DATETIME>" & GentDT & "</DATETIME>")
        fsCash.WriteLine("<SESSNO>" & SessionID & "</SESSNO>")
        fsCash.WriteLine("<RECCOUNT>" & RecCount & "</RECCOUNT>")
        fsCash.WriteLine("</Header>")
        fsCash.WriteLine("<Dispensing>")

        If optSSS.Checked = True Then
            ' Grouping by SEQ gives the drug row count and the net drug total per service. For
            ' example, rows (10−2)×5 and 3×4 give 52, written as 52.00.
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" a.SEQ,a.PID,b.CID,a.DATE_SERV,a.TIME_SERV,COUNT(c.ROWID) AS D_COUNT,SUM(((AMOUNT+0)-(IFNULL(DRUGID,0)+0))*DRUGPRICE) AS D_PRICE ", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_drug_opd c ON(a.SEQ = c.SEQ)  ", "  WHERE (a.STATUS_AF <> '8' AND c.STATUS_AF <> '8') AND INSTYPE = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' GROUP BY a.SEQ ")
        Else
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" a.SEQ,a.PID,b.CID,a.DATE_SERV,a.TIME_SERV,COUNT(c.ROWID) AS D_COUNT,SUM(((AMOUNT+0)-(IFNULL(DRUGID,0)+0))*DRUGPRICE) AS D_PRICE ", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_drug_opd c ON(a.SEQ = c.SEQ) JOIN m_ofc_vercode d ON(a.SEQ = d.SEQ)   ", "  WHERE (a.STATUS_AF <> '8' AND c.STATUS_AF <> '8') AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' GROUP BY a.SEQ ")
        End If

        If dtsservice.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dtsservice.Tables(0).Rows.Count - 1
                tmpSeq = dtsservice.Tables(0).Rows(i)!SEQ
                tmpPid = dtsservice.Tables(0).Rows(i)!PID
                tmpCID = Decode(dtsservice.Tables(0).Rows(i)!CID)
                tmpDateServ = (dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(0, 4) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(4, 2) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(6, 2))
                tmpDateServ = tmpDateServ & "T" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(0, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(2, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(4, 2)
                ' Despite their names, tmpDrug_QTY holds the provider value from
                ' SELECT_NAME_PROVIDER_NO_CHI and tmpDrug_PRICE holds the drug row count.
                tmpDrug_QTY = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_NO_CHI(dtsservice.Tables(0).Rows(i)!SEQ)
                tmpDrug_PRICE = CStr(dtsservice.Tables(0).Rows(i)!D_COUNT)
                tmpDrugPrice3 = CDbl(dtsservice.Tables(0).Rows(i)!D_PRICE).ToString("0.00")
                Division = ""
                If optSSS.Checked = True Then
                    Division = "SS"
                Else
                    Division = "CS"
                End If
                ' SEQ and the service timestamp are each written twice, the net total appears
                ' twice, and two fixed 0.00 amounts precede HP and the plan code (SS or CS).
                fsCash.WriteLine("" & vHcode & "|" & tmpSeq & "|" & tmpSeq & "|" & tmpPid & "|" & tmpCID & "|" & tmpDateServ & "|" & tmpDateServ & "|" & tmpDrug_QTY & "|" & tmpDrug_PRICE & "|" & tmpDrugPrice3 & "|" & tmpDrugPrice3 & "|0.00|0.00|HP|" & Division & "|1|" & tmpSeq & "|")
            Next
        End If

        fsCash.WriteLine("</Dispensing>")
        fsCash.WriteLine("<DispensedItems>")

        If optSSS.Checked = True Then
            ' The same qualifying SEQs are listed once each, ordered by service date and time, to
            ' drive the item lines.
            dtlabfu = ClsBusiness.Lc_Business.SELECT_TABLE(" a.SEQ,a.MAIN ", " m_service a JOIN m_drug_opd b ON(a.SEQ = b.SEQ) JOIN m_person c ON(a.PID = c.PID) ", "  WHERE (a.STATUS_AF <> '8' AND b.STATUS_AF <> '8') AND INSTYPE = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' GROUP BY a.SEQ ORDER BY a.DATE_SERV,TIME_SERV   ")
        Else
            dtlabfu = ClsBusiness.Lc_Business.SELECT_TABLE(" a.SEQ,a.MAIN ", " m_service a JOIN m_drug_opd b ON(a.SEQ = b.SEQ) JOIN m_person c ON(a.PID = c.PID) JOIN m_ofc_vercode d ON(a.SEQ = d.SEQ) ", "  WHERE (a.STATUS_AF <> '8' AND b.STATUS_AF <> '8') AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0 AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' GROUP BY a.SEQ ORDER BY a.DATE_SERV,TIME_SERV   ")
        End If


        If dtlabfu.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To dtlabfu.Tables(0).Rows.Count - 1
                tmpSeq = dtlabfu.Tables(0).Rows(i)!SEQ

                Division = ""
                If dtlabfu.Tables(0).Rows(i)!MAIN = vHmainSSS Then
                    Division = "OP1"
                ElseIf dtlabfu.Tables(0).Rows(i)!MAIN <> vHmainSSS Then
                    Division = "EM1"
                End If

                '------version 2
                Dim dtd As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" DIDSTD,DNAME,UNIT,DRUG_DOSE,AMOUNT,IFNULL(DRUGID,0)+0 AS DRUGID ,DRUGPRICE ", " m_drug_opd  ", "  WHERE STATUS_AF <> '8' AND SEQ = '" & tmpSeq & "' AND IFNULL(DIDSTD,'') <> '' ")
                If dtd.Tables(0).Rows.Count > 0 Then
                    For sd As Integer = 0 To dtd.Tables(0).Rows.Count - 1
                        tmpDrug_INSCL = ""
                        ' The category rule differs from BillTran's. A 24-character DIDSTD
                        ' starting with 4 gives "3", any other 24-character value gives "1", and
                        ' other lengths give "6".
                        If dtd.Tables(0).Rows(sd)!DIDSTD.ToString.Length = 24 Then
                            If dtd.Tables(0).Rows(sd)!DIDSTD.ToString.Substring(0, 1) = "4" Then
                                tmpDrug_INSCL = "3"
                            Else
                                tmpDrug_INSCL = "1"
                            End If
                        Else
                            tmpDrug_INSCL = "6"
                        End If
                        tmpDrug_DIDStd = ClsBusiness.Lc_Business.SELECT_DRUG_CAT_CODE(dtd.Tables(0).Rows(sd)!DIDSTD)
                        tmpDrug_PRODCAT = ClsBusiness.Lc_Business.SELECT_TMT_CODE(dtd.Tables(0).Rows(sd)!DIDSTD)
                        tmpDrug_DNAME = CStr(dtd.Tables(0).Rows(sd)!DNAME)
                        ' Despite their names, tmpDrug_QTY receives the unit name and
                        ' tmpDrug_PRICE the dose name.
                        tmpDrug_QTY = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dtd.Tables(0).Rows(sd)!UNIT)
                        tmpDrug_PRICE = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dtd.Tables(0).Rows(sd)!DRUG_DOSE)
                        ' The quantity is AMOUNT minus DRUGID, but the total on the line after
                        ' next uses AMOUNT alone. For example, AMOUNT 10, DRUGID 2 and price 5
                        ' give a quantity of 8 and a total of 50.00. CInt throws on non-integer
                        ' amounts.
                        RepNo = CStr(CInt(dtd.Tables(0).Rows(sd)!AMOUNT) - CInt(dtd.Tables(0).Rows(sd)!DRUGID))
                        tmpDrugPrice3 = CStr(dtd.Tables(0).Rows(sd)!DRUGPRICE)
                        tmpDrug_CAGCODE = (CDbl(dtd.Tables(0).Rows(sd)!AMOUNT) * CDbl(dtd.Tables(0).Rows(sd)!DRUGPRICE)).ToString("0.00")


                        ' Unit price and total each appear twice. The line ends with OD, OP1 and
                        ' empty fields.
                        fsCash.WriteLine("" & tmpSeq & "|" & tmpDrug_INSCL & "|" & tmpDrug_DIDStd & "|" & tmpDrug_PRODCAT & "||" & tmpDrug_DNAME & "|" & tmpDrug_QTY & "||" & tmpDrug_PRICE & "|" & RepNo & "|" & tmpDrugPrice3 & "|" & tmpDrug_CAGCODE & "|" & tmpDrugPrice3 & "|" & tmpDrug_CAGCODE & "||OD|OP1||")
                    Next

                End If

                '--end version2 billdisp

            Next
        End If
        fsCash.WriteLine("</DispensedItems>")
        fsCash.WriteLine("</ClaimRec>")
        fsCash.Close()
        fsCash.Dispose()

        Dim md5 As String = ""
        md5 = md5_hash(tmpBillDisp)
        ' The same checksum trailer as BillTran is added, computed after the writer is closed.
        File.AppendAllText(tmpBillDisp, "<?EndNote Checksum=""" & md5.ToUpper & """?>")

    End Sub

    ''' <summary>
    ''' Writes the OPServices file. It has one OPServices line per qualifying service, followed by
    ''' an OPDx section listing each service's diagnoses, and ends with the same checksum trailer.
    ''' </summary>
    Private Sub OPServices()
        Dim dtsservice As DataSet

        If optSSS.Checked = True Then
            ' The SSS filters match BillTran's. Every column of m_service and m_person is
            ' returned.
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_service a JOIN m_person b ON(a.PID = b.PID) ", "  WHERE (a.STATUS_AF <> '8') AND INSTYPE = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0  AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ")
        Else
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_service a JOIN m_person b ON(a.PID = b.PID) JOIN m_ofc_vercode c ON(a.SEQ = c.SEQ)  ", "  WHERE (a.STATUS_AF <> '8') AND IFNULL(VERCODE,'') <> '' AND SUBSTR(INSTYPE,1,1) = '" & tmpINSTYPE & "' = '" & tmpINSTYPE & "' AND (a.DATE_SERV >= '" & tmpDate1 & "' AND a.DATE_SERV <= '" & tmpDate2 & "') AND a.PRICE+0 > 0  AND a.SEQ NOT IN(SELECT INVNO FROM m_chi_rep_a WHERE STATION LIKE 'A%') AND MAIN = '" & txtHospCode.Text & "' ")
        End If

        If dtsservice.Tables(0).Rows.Count > 0 Then
            ' RecCount becomes this row count. With no rows it keeps BillDisp's value, which
            ' cmdSend_Click later logs.
            RecCount = CStr(dtsservice.Tables(0).Rows.Count)
        End If

        tmpOPServices = TextBox1.Text & "\" & tmpFolder & "\OPServices" & tmpFile & ".txt"

        Dim tmp_Seq As String = ""
        Dim tmp_PID As String = ""

        Dim tmpDateServ As String = ""
        Dim DivisionField As String = ""
        Dim PricePaid As String = ""
        Dim PrePaid As String = ""
        Dim Pop_Id As String = ""

        Dim tmpObsCode As String = ""
        Dim tmpObsDesc As String = ""

        Dim fsCash As New StreamWriter(tmpOPServices, False, Encoding.Default)
        fsCash.WriteLine("<?xml version=""1.0"" encoding=""windows-874""?>")
        If optSSS.Checked = True Then
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""SS"" Version=""0.93"">")
        Else
            fsCash.WriteLine("<ClaimRec System=""OP"" PayPlan=""CS"" Version=""0.93"">")
        End If

        fsCash.WriteLine("<Header>")
        fsCash.WriteLine("<HCODE>" & vHcode & "</HCODE>")
        fsCash.WriteLine("<HNAME>" & vHname & "</HNAME>")
        fsCash.WriteLine("<DATETIME>" & GentDT & "</DATETIME>")
        fsCash.WriteLine("<SESSNO>" & SessionID & "</SESSNO>")
        fsCash.WriteLine("<RECCOUNT>" & RecCount & "</RECCOUNT>")
        fsCash.WriteLine("</Header>")
        fsCash.WriteLine("<OPServices>")

        If dtsservice.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dtsservice.Tables(0).Rows.Count - 1
                tmp_Seq = dtsservice.Tables(0).Rows(i)!SEQ
                tmp_PID = dtsservice.Tables(0).Rows(i)!PID
                ' Pop_Id is the value SELECT_CID_PID returns for the PID, not the Decode output
                ' used in the other files.
                Pop_Id = ClsBusiness.Lc_Business.SELECT_CID_PID(CStr(dtsservice.Tables(0).Rows(i)!PID))
                DivisionField = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_NO_CHI(dtsservice.Tables(0).Rows(i)!SEQ)

                tmpDateServ = (dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(0, 4) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(4, 2) & "-" & dtsservice.Tables(0).Rows(i)!DATE_SERV.ToString.Substring(6, 2))

                tmpDateServ = tmpDateServ & "T" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(0, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(2, 2) & ":" & dtsservice.Tables(0).Rows(i)!TIME_SERV.ToString.Substring(4, 2)

                PricePaid = CStr(CInt(dtsservice.Tables(0).Rows(i)!PRICE) - CInt(dtsservice.Tables(0).Rows(i)!PAYPRICE))
                PrePaid = ""

                If dtsservice.Tables(0).Rows(i)!MAIN = vHmainSSS Then
                    PrePaid = "OP1"
                ElseIf dtsservice.Tables(0).Rows(i)!MAIN <> vHmainSSS Then
                    PrePaid = "EM1"
                End If

                '12 ค่าห้อง 18 Sev12
                tmpObsDesc = ""
                Dim dtotp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" SUM(PRICE) AS S_PRICE ", " m_service_other ", "  WHERE STATUS_AF <> '8' AND SEQ = '" & tmp_Seq & "' AND CHARGEITEM = '18' GROUP BY SEQ ")
                If dtotp.Tables(0).Rows.Count > 0 Then
                    tmpObsDesc = CDbl(dtotp.Tables(0).Rows(0)!S_PRICE).ToString("0.00")
                Else
                    tmpObsDesc = "0.00"
                End If

                ' SEQ appears twice, followed by EC, the hospital code, PID, Pop_Id and fixed
                ' codes. The provider value, 01 and the service timestamp twice come next. The
                ' line ends with 0.00, Y and OP1.
                fsCash.WriteLine("" & tmp_Seq & "|" & tmp_Seq & "|EC|" & vHcode & "|" & tmp_PID & "|" & Pop_Id & "|3||1|1||" & DivisionField & "|01|" & tmpDateServ & "|" & tmpDateServ & "||||0.00|Y||OP1")

            Next
        End If

        fsCash.WriteLine("</OPServices>")
        fsCash.WriteLine("<OPDx>")

        ' A second pass over the same service rows fills the OPDx section, which must follow the
        ' closing OPServices tag.
        If dtsservice.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dtsservice.Tables(0).Rows.Count - 1
                tmp_Seq = dtsservice.Tables(0).Rows(i)!SEQ

                ' The inner join with l_icd10 drops diagnoses whose code is missing there. Sorting
                ' by DIAGTYPE then ROWID fixes the numbering order.
                Dim dtorther As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_diagnosis_opd a JOIN l_icd10 b ON(a.DIAGCODE = b.CODE)  ", "  WHERE (a.STATUS_AF <> '8') AND SEQ = '" & tmp_Seq & "' ORDER BY DIAGTYPE,ROWID  ")
                If dtorther.Tables(0).Rows.Count > 0 Then
                    For rr As Integer = 0 To dtorther.Tables(0).Rows.Count - 1
                        tmpObsCode = dtorther.Tables(0).Rows(rr)!DIAGCODE
                        tmpObsDesc = dtorther.Tables(0).Rows(rr)!DESC_ENG
                        ' Diagnoses are numbered from 1 within each service, e.g. a visit's third
                        ' diagnosis is written as EC, SEQ, 3, TT, code, English description.
                        fsCash.WriteLine("EC|" & tmp_Seq & "|" & (rr + 1).ToString & "|TT|" & tmpObsCode & "|" & tmpObsDesc & "")
                    Next
                End If
            Next
        End If

        fsCash.WriteLine("</OPDx>")

        fsCash.WriteLine("</ClaimRec>")
        fsCash.Close()
        fsCash.Dispose()

        Dim md5 As String = ""
        ' The same checksum trailer is added after the writer has been closed.
        md5 = md5_hash(tmpOPServices)
        File.AppendAllText(tmpOPServices, "<?EndNote Checksum=""" & md5.ToUpper & """?>")

    End Sub

    ''' <summary>
    ''' Copies the row id and folder path from the selected history items. With several selected,
    ''' the last one wins; with none, the previous values stay.
    ''' </summary>
    Private Sub ListView2Action()
        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim lvwItem As ListViewItem = ListView2.SelectedItems(i)
            tmpRowID = lvwItem.SubItems(0).Text
            ' Index 7 is the folder column in every column layout the form builds.
            tmpPath = lvwItem.SubItems(7).Text
        Next
    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        ListView2Action()
        Dim p As New Process
        With p
            ' Explorer is given the quoted folder path, so paths containing spaces stay a single
            ' argument.
            .StartInfo.FileName = "explorer.exe"
            .StartInfo.Arguments = """" + tmpPath + """"
            .Start()
            ' WaitForExit blocks the UI thread until the started explorer process exits.
            .WaitForExit()
            .Close()
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Runs only on a user-committed station choice. It fills the hospital code and name for the
    ''' SSS filters, then reloads the station's history.
    ''' </summary>
    Private Sub cboStation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStation.SelectionChangeCommitted
        ' SelectedValue is read after the commit, so it is already the newly chosen station.
        Dim dtSat As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(" l_sso_station", " WHERE STATION = '" & cboStation.SelectedValue & "' ORDER BY STATION+0 ")
        If dtSat.Tables(0).Rows.Count > 0 Then
            ' HMAIN from the first matching station row becomes the MAIN filter that every SSS
            ' export query uses.
            txtHospCode.Text = CStr(dtSat.Tables(0).Rows(0)!HMAIN)
            lblHospName.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHospCode.Text)
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim dtsservice As DataSet
        If CheckBox1.Checked = True Then
            ' This repeats ShowData's SSS branch, with TYPE fixed to 'SSS' whichever mode is
            ' selected.
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'SSS' AND FILE_AMOUNT = '" & cboStation.SelectedValue & "' ORDER BY SESSIONID DESC")
        Else
            dtsservice = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_chi ", " WHERE TYPE = 'SSS' AND FILE_AMOUNT = '" & cboStation.SelectedValue & "' ORDER BY SESSIONID DESC LIMIT 20 ")
        End If
        If dtsservice.Tables(0).Rows.Count > 0 Then
            DisplayData2(dtsservice)

            Label2.Text = "จำนวน " & dtsservice.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes the send_person copy of m_person, then rewrites CID, NAME and LNAME in that copy
    ''' through Decode. The steps run in order: mark stale copies, delete them, add missing people,
    ''' drop status '8' rows, then decode.
    ''' </summary>
    Private Sub DecodeCID()
        'ถอดรหัสเลขบัตรประชาชน
        Dim dstsend As DataSet
        Cursor.Current = Cursors.WaitCursor
        ' Copies whose D_UPDATE is older than the m_person row are marked '7'. A null D_UPDATE
        ' counts as fourteen zeros, so it is always older.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")
        ' Removing the '7' and '0' rows lets the insert below copy those people again with current
        ' data.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '0' ")
        ' People missing from send_person, or present only with status '8', are copied from
        ' m_person, unless the m_person row itself has status '8'.
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", " WHERE PID NOT IN(SELECT PID FROM send_person WHERE STATUS_AF <> '8' ) AND STATUS_AF <> '8'")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '8' ")

        ' Only rows whose CID is longer than 13 characters are rewritten. A rerun skips a row once
        ' its CID is 13 characters or shorter.
        dstsend = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,CID,NAME,LNAME", "send_person", "WHERE IFNULL(CID,'') <> '' AND LENGTH(CID) > 13 ")

        Cursor.Current = Cursors.WaitCursor
        If dstsend.Tables(0).Rows.Count > 0 Then
            Dim tmpROWID As String
            Dim tmpCID As String
            Dim tmpNAME As String
            Dim tmpLNAME As String
            For i As Integer = 0 To dstsend.Tables(0).Rows.Count - 1
                tmpROWID = dstsend.Tables(0).Rows(i)!ROWID
                tmpCID = Decode(dstsend.Tables(0).Rows(i)!CID)
                tmpNAME = Decode(dstsend.Tables(0).Rows(i)!NAME)
                tmpLNAME = Decode(dstsend.Tables(0).Rows(i)!LNAME)
                Try
                    ' Each row is updated on its own with SqlText quoting. A failure shows the
                    ' exception and the ROWID, and the loop moves on to the next row.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person", "CID = '" & SqlText(tmpCID) & "', NAME = '" & SqlText(tmpNAME) & "', LNAME = '" & SqlText(tmpLNAME) & "'", "ROWID = '" & SqlText(tmpROWID) & "'")
                Catch ex As Exception
                    MessageBox.Show(ex.ToString & " " & tmpROWID)
                End Try
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escapes text for the single-quoted SQL literals built in this form. Nothing becomes "", a
    ''' backslash is doubled and a single quote is doubled, e.g. O'Hara in C:\x becomes O''Hara in
    ''' C:\\x.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
