' Builds a surveillance report form that summarises cases from m_surveillance by diagnosis over a
' chosen date range, lists the patients for a selected diagnosis, prints both lists as local
' reports and copies the selected diagnosis' cases into m_ep2main on a second database. Dates are
' stored with a year 543 lower than the year the pickers and current culture show, so values are
' shifted by 543 on every read and write. The flow is load or process (ShowUpdate then ShowData
' and DisplayData), then a click on ListView1 (DisplayData2), then the print, GIS or send buttons.
' DisplayData and DisplayData2 fill dsRpt2 and dsRpt, which the print buttons read. tmpDiagCode,
' set by the ListView1 click, drives both the detail list and the send.
Imports Microsoft.Reporting.WinForms

Public Class frmSurveil01

    Dim tmpUpdate As String = ""
    Dim tmpHSERV As String = "" 'รหัสหน่วยบริการ 11 หลัก ใส่ใน 506
    ''' <summary>
    ''' Holds the patient-list report table built by DisplayData2. cmdPrintReport2 reads its first
    ''' table, so it must be filled before that button is enabled.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-diagnosis summary table built by DisplayData. cmdPrintReport1 binds its first
    ''' table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Diagnosis code of the row last clicked in ListView1. ListView1_Click and cmd506_Click both
    ''' filter on it, so the send covers only that diagnosis.
    ''' </summary>
    Dim tmpDiagCode As String = ""
    Dim tmpDiagDesc As String = ""
    ''' <summary>
    ''' Declared without a type, so it is an Object and its members are late bound. Both print
    ''' handlers reuse this one instance and set its Name and Value before adding it.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Disables the print and GIS buttons until data exists, clears the period and diagnosis
    ''' labels, sets up both list views, then loads the last processing period.
    ''' </summary>
    Private Sub frmSurveil01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = ""

        'ชุดฟอร์แมต listview  
        With ListView1
            .Columns.Add("รัสโรค", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัส 506", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Width 0 hides the ROWID column while keeping it as SubItems(0), so the visible
            ' columns start at index 1.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่ที่ป่วย", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ป่วย", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่พบ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' ShowUpdate fills Label4 only when a processing time is stored. The summary is therefore
        ' loaded at start-up only after at least one run of cmdProcess.
        ShowUpdate()
        If Label4.Text <> "" Then ShowData()

    End Sub

    ''' <summary>
    ''' Reads the single l_reports row with ROWID 21, which holds the last processing timestamp and
    ''' the period used, and shows them in the caption, the labels and the two pickers. IFNULL turns
    ''' missing values into empty strings, so the empty checks below cover both null and blank.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานโรคที่ต้องเผ้าระวัง"
        Dim dsUpdate As DataSet
        dsUpdate = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '21' ")
        If dsUpdate.Tables(0).Rows.Count > 0 Then
            If dsUpdate.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmpLup As String = CStr(dsUpdate.Tables(0).Rows(0).Item("D_UPDATE"))
                ' D_UPDATE is yyyyMMddHHmmss. The first four characters plus 543 are joined with
                ' the remaining ten and then parsed. For example, "20240301143000" becomes
                ' "25670301143000", which is shown as "1 Mar 2567 14:30:00" in the current
                ' culture's month names.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CStr(CDbl(tmpLup.ToString.Substring(0, 4)) + 543) & tmpLup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CStr(CDbl(tmpLup.ToString.Substring(0, 4)) + 543) & tmpLup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                ' DATE_START and DATE_END are yyyyMMdd and go through the same +543 shift. For
                ' example, "20240101" is parsed as "25670101" and shown as "1 Jan 2567".
                Label4.Text = Date.ParseExact(CStr(CDbl(dsUpdate.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & dsUpdate.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CStr(CDbl(dsUpdate.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & dsUpdate.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The parsed date is turned into a dd/MM/yyyy string and assigned to Value, so the
                ' string is converted back to a Date implicitly under the current culture.
                DateTimePicker1.Value = Date.ParseExact(CStr(CDbl(dsUpdate.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & dsUpdate.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CStr(CDbl(dsUpdate.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & dsUpdate.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
        End If

    End Sub

    ''' <summary>
    ''' Saves the picker period and the current server time to l_reports row 21, reloads the caption
    ''' and labels from that row, then rebuilds the summary list.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Label8.Text = ""
        ' Takes the server time string's first four characters as the year, subtracts 543 and
        ' keeps the next ten characters (MMddHHmmss), producing the lower-year form that
        ' ShowUpdate later adds 543 back to.
        Dim tmpD_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Picker dates are formatted yyyyMMdd and lowered by 543. For example, "25670315" becomes
        ' "20240315". CDbl(...) - 543 & text concatenates the number with the month-day part.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '21'")

        ShowUpdate()

        ' ShowData reads the pickers directly, so the summary reflects the period just saved, not
        ' the values ShowUpdate loaded.
        ShowData()
        ' Overwrites the labels ShowUpdate set with the picker dates formatted as d MMM yyyy. The
        ' report headers built in DisplayData read these labels.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the per-diagnosis summary for the picker period and either shows it or clears the list
    ''' and disables its print button.
    ''' </summary>
    Private Sub ShowData()

        Dim dsData As DataSet
        ' RadioButton1 selects filtering by DATE_SERV, otherwise by ILLDATE. ListView1_Click and
        ' cmd506_Click make the same choice, so the summary, the patient list and the send cover
        ' the same records.
        If RadioButton1.Checked = True Then
            ' Groups non-deleted (STATUS_AF not '8') surveillance rows by DIAGCODE. P_COUNT counts
            ' distinct PIDs and C_COUNT counts rows, sorted by C_COUNT descending. The dates are
            ' written as unquoted yyyyMMdd numbers lowered by 543.
            dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIAGCODE,A.CODE506,B.DESC_THAI, COUNT(DISTINCT(PID)) AS P_COUNT, COUNT(*) AS C_COUNT", _
                "m_surveillance A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", _
                "WHERE A.STATUS_AF <> '8' AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")   " & _
                "GROUP BY A.DIAGCODE ORDER BY C_COUNT DESC ")
        Else
            dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIAGCODE,A.CODE506,B.DESC_THAI, COUNT(DISTINCT(PID)) AS P_COUNT, COUNT(*) AS C_COUNT", _
                "m_surveillance A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", _
                "WHERE A.STATUS_AF <> '8' AND (ILLDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND ILLDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")   " & _
                "GROUP BY A.DIAGCODE ORDER BY C_COUNT DESC ")
        End If
        ' DisplayData is called only with a non-empty result. When there are no rows, dsRpt2 keeps
        ' whatever a previous run built, but its print button is disabled.
        If dsData.Tables(0).Rows.Count > 0 Then
            DisplayData(dsData)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 from the summary rows and, in the same pass, builds a string-typed DataTable
    ''' whose FIELD names are the columns the summary report expects. The table is stored in dsRpt2
    ''' after the loop.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim items As ListViewItem()
        Dim item As ListViewItem = Nothing
        Dim dr As DataRow

        Dim dt As New DataTable
        dt.Clear()

        ' There is no FIELD5 column, and FIELD9 is created but never given a value below.
        Dim colFa1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim colFa2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim colFa3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim colFa4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim colFa6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim colFa7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim colFa8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim colFa9 As New DataColumn("FIELD9", Type.GetType("System.String"))

        dt.Columns.Add(colFa1)
        dt.Columns.Add(colFa2)
        dt.Columns.Add(colFa3)
        dt.Columns.Add(colFa4)
        dt.Columns.Add(colFa6)
        dt.Columns.Add(colFa7)
        dt.Columns.Add(colFa8)
        dt.Columns.Add(colFa9)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Clearing inside the loop leaves dsRpt2 empty until the finished table is added
                ' after the loop.
                dsRpt2.Tables.Clear()

                Dim row As DataRow = dt.NewRow()

                If Not IsDBNull(dr("DIAGCODE")) Then
                    ' A null column adds "" for the code and "-" for the other cells, so every
                    ' item gets all five cells and the column positions stay fixed.
                    item = ListView1.Items.Add(dr("DIAGCODE"))
                Else
                    item = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("CODE506")) Then
                    item.SubItems.Add(dr("CODE506"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DESC_THAI")) Then
                    item.SubItems.Add(dr("DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If


                If Not IsDBNull(dr("P_COUNT")) Then
                    ' Counts arrive as numbers from COUNT() and are shown with thousands
                    ' separators. For example, 1234 is shown as "1,234".
                    item.SubItems.Add(CInt(dr("P_COUNT")).ToString("#,##0"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("C_COUNT")) Then
                    item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                Else
                    item.SubItems.Add("-")
                End If

                ' Even-indexed items (0, 2, 4...) get a tinted background to stripe the list.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' The same heading text is repeated on every report row. It combines the service
                ' unit name, with its abbreviation replaced by the long form, and the period in
                ' Label4 and Label5, so those labels must be set before this runs.
                row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row("FIELD2") = "รายงานจำนวนผู้ป่วยโรคที่ต้องเฝ้าระวัง"
                row("FIELD3") = dr("DIAGCODE")
                row("FIELD4") = dr("CODE506")
                row("FIELD6") = dr("DESC_THAI")
                row("FIELD7") = dr("P_COUNT")
                row("FIELD8") = dr("C_COUNT")

                dt.Rows.Add(row)

            Next
            ' The table is attached only after every row is added. If an exception is thrown,
            ' dsRpt2 stays empty and the error dialog is shown instead.
            dsRpt2.Tables.Add(dt)
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Takes the clicked diagnosis from ListView1 (code from cell 0, description from cell 2),
    ''' publishes it to SurveilDx and SurveilDxDesc outside this class, and loads the patients with
    ''' that diagnosis into ListView2.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' The list allows multi-select, so with several rows selected the last one in
        ' SelectedItems wins. With none selected, the previous diagnosis is kept.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems(i)
            tmpDiagCode = li.SubItems(0).Text
            tmpDiagDesc = li.SubItems(2).Text
            SurveilDx = tmpDiagCode
            SurveilDxDesc = tmpDiagDesc
        Next
        Label8.Text = tmpDiagDesc & " (" & tmpDiagCode & ")"
        ' The patient query runs only when a diagnosis has been chosen. Otherwise the labels
        ' change but ListView2 keeps its old content.
        If tmpDiagCode <> "" Then
            Dim dsData As DataSet

            If RadioButton1.Checked = True Then
                ' Left joins to m_person and m_home keep surveillance rows whose person or home is
                ' missing, leaving those columns null. IFNULL gives a missing village '0'. Rows
                ' are sorted by name.
                dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DIAGCODE,ILLDATE,DATE_SERV,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,B.D_UPDATE,SEND_ONLINE,SEND_DBF", _
                                       "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", _
                                       "WHERE (A.STATUS_AF <> '8')  AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND DIAGCODE = '" & tmpDiagCode & "'  ORDER BY NAME,LNAME ")
            Else
                dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DIAGCODE,ILLDATE,DATE_SERV,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,B.D_UPDATE,SEND_ONLINE,SEND_DBF", _
                                       "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", _
                                       "WHERE (A.STATUS_AF <> '8')  AND (ILLDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND ILLDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND DIAGCODE = '" & tmpDiagCode & "'  ORDER BY NAME,LNAME ")
            End If

            ' The GIS and patient-print buttons are enabled together only when patients exist for
            ' the chosen diagnosis and period.
            If dsData.Tables(0).Rows.Count > 0 Then
                DisplayData2(dsData)
                Label17.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                cmdPrintReport2.Enabled = True
                cmdGIS.Enabled = True
            Else
                ListView2.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                cmdPrintReport2.Enabled = False
                cmdGIS.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one item per patient (decoded CID and name, birth date, age in years,
    ''' illness address, illness and found dates) and builds the string table for the patient-list
    ''' report in dsRpt. Row colours mark the send status.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpPRE As String = ""
        Dim tmpPID As String = ""
        Dim tmpCID As String = ""
        Dim tmpAge As String = ""

        Dim tmpDateS As String = ""
        Dim tmpDateF As String = ""
        Dim tmpAddressNow As String = ""

        Dim items As ListViewItem()
        Dim item As ListViewItem = Nothing
        Dim dr As DataRow

        Dim dt As New DataTable
        dt.Clear()

        Dim colFa1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim colFa2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim colFa3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim colFa4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim colFa5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim colFa6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim colFa7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim colFa8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim colFa9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim colFa10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim colFa11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim colFa12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim colFa13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim colFa14 As New DataColumn("FIELD14", Type.GetType("System.String"))

        dt.Columns.Add(colFa1)
        dt.Columns.Add(colFa2)
        dt.Columns.Add(colFa3)
        dt.Columns.Add(colFa4)
        dt.Columns.Add(colFa5)
        dt.Columns.Add(colFa6)
        dt.Columns.Add(colFa7)
        dt.Columns.Add(colFa8)
        dt.Columns.Add(colFa9)
        dt.Columns.Add(colFa10)
        dt.Columns.Add(colFa11)
        dt.Columns.Add(colFa12)
        dt.Columns.Add(colFa13)
        dt.Columns.Add(colFa14)

        Dim tmpAddress As String = ""
        Dim tmpAge2 As String = ""
        Dim tmpHOMEX As String = ""
        Dim tmpAddress506 As String = ""
        Dim tmpDateSick As String = ""


        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Cleared on every row and refilled once after the loop, the same pattern
                ' DisplayData uses for dsRpt2.
                dsRpt.Tables.Clear()

                Dim row As DataRow = dt.NewRow()

                ' ROWID goes in the hidden first column. It comes from A.ROWID in the query.
                If Not IsDBNull(dr("ROWID")) Then
                    item = ListView2.Items.Add(dr("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    item.SubItems.Add(dr("PID"))
                    tmpPID = CStr(dr("PID"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' CID is stored encoded. A value that Decode cannot handle is shown as a Thai
                ' error text instead of stopping the whole list.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        item.SubItems.Add(Decode(dr("CID")))
                        tmpCID = Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If


                ' PRENAME is a code that is turned into a title text by lookup and prefixed to the
                ' decoded first and last name.
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPRE = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dr("PRENAME")))
                End If

                ' tmpDateSick is reused here to carry the full name into FIELD7 of the report
                ' table, not a date.
                Try
                    item.SubItems.Add(tmpPRE & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpDateSick = tmpPRE & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpDateSick = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                Else
                    ' BIRTH is yyyyMMdd with the lower year. Adding 543 lets it parse under the
                    ' current culture, the same shift used for every stored date in this form.
                    Dim dateXX As String = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    Dim dateBrith As Date = Date.ParseExact(dateXX, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' When CheckDate rejects the birth date, both the birth-date and age cells are
                    ' left blank so the column count stays fixed.
                    If CheckDate(dateBrith.ToString("dd/MM/yyyy")) Then
                        Dim ddmm As Date = Date.ParseExact(dateXX, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim y As Integer = 0
                        Dim m As Integer = 0
                        Dim d As Integer = 0
                        Dim tmpAgeText As String = Nothing
                        ' A birth date that is not in the past shows "-" as the age instead of a
                        ' negative span.
                        If ddmm < Date.Now Then
                            Dim span As TimeSpan = Date.Now - ddmm
                            ' The span's ticks are read as a DateTime counted from 1 Jan year 1,
                            ' so year, month and day minus one give an approximate age. For
                            ' example, born 1 Jan 2000 and today 15 Mar 2010 is 3726 days, which
                            ' becomes 16 Mar year 11, giving 10 years, 2 months and 15 days. Only
                            ' the year count is shown.
                            Dim diff As New DateTime(span.Ticks)
                            y = diff.Year - 1
                            m = diff.Month - 1
                            d = diff.Day - 1
                            tmpAgeText = (y.ToString() + " ปี " + m.ToString() + " เดือน " + d.ToString() + " วัน ")
                            tmpAge2 = y.ToString()
                        Else
                            tmpAgeText = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge2 = "-"
                        End If

                        item.SubItems.Add(Date.ParseExact(dateXX, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tmpAge2)
                        tmpAge = tmpAge2
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If

                End If

                ' A null ILLHOUSE, typically from the left join finding no home, is shown as an
                ' out-of-area text. Otherwise the address is the house number, the village and the
                ' place name looked up from province, district and subdistrict codes joined
                ' together.
                If IsDBNull(dr("ILLHOUSE")) Then
                    item.SubItems.Add("นอกเขตรับผิดชอบฯ")
                    tmpAddressNow = "นอกเขตรับผิดชอบฯ"
                Else
                    item.SubItems.Add(dr("ILLHOUSE") & " หมู่ " & dr("ILLVILLAGE") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(dr("ILLCHANGWAT") & dr("ILLAMPUR") & dr("ILLTAMBON")))
                    tmpAddressNow = dr("ILLHOUSE") & " หมู่ " & dr("ILLVILLAGE") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(dr("ILLCHANGWAT") & dr("ILLAMPUR") & dr("ILLTAMBON"))
                End If

                ' ILLDATE and DATE_SERV use the same +543 yyyyMMdd conversion as the birth date,
                ' so "20240315" is shown as "15 Mar 2567".
                If Not IsDBNull(dr("ILLDATE")) Then
                    item.SubItems.Add(Date.ParseExact(CStr(CDbl(dr("ILLDATE").ToString.Substring(0, 4)) + 543) & dr("ILLDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateS = Date.ParseExact(CStr(CDbl(dr("ILLDATE").ToString.Substring(0, 4)) + 543) & dr("ILLDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    item.SubItems.Add("")
                End If
                
                If Not IsDBNull(dr("DATE_SERV")) Then
                    item.SubItems.Add(Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateF = Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    item.SubItems.Add("")
                End If

                ' Colours are applied in order and the last match wins: even rows are striped, a
                ' sent-online row turns yellow, a sent-as-DBF row turns light steel blue, and a
                ' row with both set turns yellow-green.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr("SEND_ONLINE")) Then
                    If dr("SEND_ONLINE") = "1" Then
                        item.BackColor = Color.Yellow
                    End If
                End If

                If Not IsDBNull(dr("SEND_DBF")) Then
                    If dr("SEND_DBF") = "1" Then
                        item.BackColor = Color.LightSteelBlue
                    End If
                End If

                ' Both columns are checked for null first because comparing a DBNull with "1"
                ' would throw.
                If Not IsDBNull(dr("SEND_DBF")) And Not IsDBNull(dr("SEND_ONLINE")) Then
                    If dr("SEND_DBF") = "1" And dr("SEND_ONLINE") = "1" Then
                        item.BackColor = Color.YellowGreen
                    End If
                End If

                ' The report heading, the diagnosis line (from Label8) and the patient values are
                ' placed in the FIELD columns the patient-list report expects. FIELD12 to FIELD14
                ' are created but not set.
                row("FIELD1") = "รายชื่อผู้ป่วยด้วยโรคที่ต้องเฝ้าระวัง"
                row("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row("FIELD3") = "โรคที่ป่วย " & Label8.Text
                row("FIELD4") = tmpPID
                row("FIELD5") = dr("HN")
                row("FIELD6") = tmpCID
                row("FIELD7") = tmpDateSick
                row("FIELD8") = tmpAge
                row("FIELD9") = tmpAddressNow
                row("FIELD10") = tmpDateS
                row("FIELD11") = tmpDateF

                dt.Rows.Add(row)

            Next

            ListView2.EndUpdate()
            ' Attached after EndUpdate. On an exception, the message includes the last PID read to
            ' point at the failing row.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the GIS form modally. It takes no arguments from here, and the selected diagnosis
    ''' reaches it only through SurveilDx and SurveilDxDesc.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        Dim GIS_Surveil As New frmSeveil_GIS
        GIS_Surveil.ShowDialog()
    End Sub

    ''' <summary>
    ''' Binds the summary table in dsRpt2 to the report file under the application's Reports folder.
    ''' The data source name must match the dataset name defined in that report, or the report finds
    ''' no data.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim frmX As New frmReportView
        Dim rc1 As New ReportParameter("RateId")
        frmX.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptSurveil01.rdlc"
        frmX.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmX.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmX.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same as the summary print, but it binds dsRpt (the patient list) to the name report under
    ''' the data source name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim frmX As New frmReportView
        Dim rc1 As New ReportParameter("RateId")
        frmX.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptSurveil01Name.rdlc"
        frmX.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmX.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmX.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Copies the selected diagnosis' surveillance records into m_ep2main on the database that
    ''' Conntest opens, replacing any earlier copy of the same record, and marks each copied record
    ''' as sent online in m_surveillance.
    ''' </summary>
    Private Sub cmd506_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd506.Click

        ' Conntest must run first: it sets the ClsDataAccess3 connection fields that the
        ' ClsBusiness3 and ClsBusinessEntity3 calls below rely on.
        Conntest()

        Cursor.Current = Cursors.WaitCursor

        Dim dsHSERV As DataSet
        ' Rows(0) assumes a l_confighcode row exists for vHcode. An empty HSERV falls back to the
        ' code looked up from vHcode.
        dsHSERV = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(HSERV,'') AS HSERV", " l_confighcode ", " WHERE HOSPCODE = '" & vHcode & "'")
        If dsHSERV.Tables(0).Rows(0).Item("HSERV") = "" Then
            tmpHSERV = ClsBusiness.Lc_Business.SELECT_NAME_HCODE506(vHcode)
        Else
            tmpHSERV = CStr(dsHSERV.Tables(0).Rows(0).Item("HSERV"))
        End If


        Dim x As String = ""
        ' With CheckBox1 ticked, only records not yet flagged SEND_ONLINE are sent. Otherwise
        ' records already sent are sent again and replace their earlier copy.
        If CheckBox1.Checked = True Then
            x = "  AND IFNULL(SEND_ONLINE,'') = '' "
        Else
            x = "   "
        End If

        Dim dsData As DataSet
        ' Same date choice as ShowData. It also drops persons whose STATUS_AF is '8' or '0'.
        ' IFNULL makes a missing person count as '', which passes, but those rows still need the
        ' non-null columns read below.
        If RadioButton1.Checked = True Then
            dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,SEQ,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", _
                                          "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", _
                                          "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & x & " AND DIAGCODE = '" & tmpDiagCode & "'  ORDER BY DATE_SERV,ILLDATE,NAME,LNAME")
        Else
            dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,SEQ,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", _
                                          "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", _
                                          "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND (ILLDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND ILLDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & x & " AND DIAGCODE = '" & tmpDiagCode & "' ORDER BY DATE_SERV,ILLDATE,NAME,LNAME")
        End If

        If dsData.Tables(0).Rows.Count > 0 Then
            Dim tmpPatname As String = ""
            Dim tmpPID As String = ""

            ' One Try wraps the whole loop, so the first failing record stops the rest. Records
            ' already processed stay inserted and flagged.
            Try
                For i As Integer = 0 To dsData.Tables(0).Rows.Count - 1

                    ' Assigning row values straight to String needs them to be non-null, so a null
                    ' in any of these columns raises an exception and ends the loop.
                    Dim tmpCode As String = dsData.Tables(0).Rows(i).Item("CODE506")
                    Dim tmpSeq As String = dsData.Tables(0).Rows(i).Item("SEQ")
                    tmpPID = dsData.Tables(0).Rows(i).Item("PID")
                    Dim tmpDx As String = dsData.Tables(0).Rows(i).Item("DIAGCODE")
                    tmpPatname = Decode(dsData.Tables(0).Rows(i).Item("NAME")) & " " & Decode(dsData.Tables(0).Rows(i).Item("LNAME"))
                    Dim tmpHn As String = dsData.Tables(0).Rows(i).Item("HN")
                    Dim tmpSex As String = dsData.Tables(0).Rows(i).Item("SEX")
                    Dim tmpMarry As String = dsData.Tables(0).Rows(i).Item("MSTATUS")
                    Dim tmpCID As String = Decode(dsData.Tables(0).Rows(i).Item("CID"))

                    ' Marital status is re-coded for the target table: 1 and 2 stay as they are, 3
                    ' and 4 swap, and anything else becomes 5.
                    If tmpMarry = "1" Then
                        tmpMarry = "1"
                    ElseIf tmpMarry = "2" Then
                        tmpMarry = "2"
                    ElseIf tmpMarry = "3" Then
                        tmpMarry = "4"
                    ElseIf tmpMarry = "4" Then
                        tmpMarry = "3"
                    Else
                        tmpMarry = "5"
                    End If

                    ' The three-digit nationality code is folded into groups 1 to 8: "099" becomes
                    ' 1, the listed code sets become 2 to 7, and any other code (or an empty one)
                    ' becomes 8.
                    Dim tmpNation As String = dsData.Tables(0).Rows(i).Item("NATION")
                    If tmpNation = "099" Then
                        tmpNation = "1"
                    ElseIf tmpNation = "252" Or tmpNation = "214" Or tmpNation = "212" Or tmpNation = "087" Or tmpNation = "220" Or tmpNation = "219" Or tmpNation = "086" Then
                        tmpNation = "2"
                    ElseIf tmpNation = "265" Or tmpNation = "048" Then
                        tmpNation = "3"
                    ElseIf tmpNation = "050" Or tmpNation = "251" Then
                        tmpNation = "4"
                    ElseIf tmpNation = "057" Or tmpNation = "257" Or tmpNation = "264" Then
                        tmpNation = "5"
                    ElseIf tmpNation = "056" Or tmpNation = "090" Or tmpNation = "266" Then
                        tmpNation = "6"
                    ElseIf tmpNation = "046" Or tmpNation = "250" Then
                        tmpNation = "7"
                    Else
                        tmpNation = "8"
                    End If

                    Dim tmpPat506 As String = ""


                    Dim tmpY As Integer = 0
                    Dim tmpM As Integer = 0
                    Dim tmpD As Integer = 0
                    ' And evaluates both sides, so the comparison with "" still runs on a DBNull.
                    ' When BIRTH is missing or fails CheckDate, the age is sent as 0 years, 0
                    ' months, 0 days.
                    If Not IsDBNull(dsData.Tables(0).Rows(i).Item("BIRTH")) And dsData.Tables(0).Rows(i).Item("BIRTH") <> "" Then
                        Dim dateXX As String = CDbl(dsData.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsData.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(4, 4)
                        ' ILLDATE gets the same +543 shift so the age is measured from birth to
                        ' the illness date, not to today.
                        Dim dateXX2 As String = CDbl(dsData.Tables(0).Rows(i).Item("ILLDATE").ToString.Substring(0, 4)) + 543 & dsData.Tables(0).Rows(i).Item("ILLDATE").ToString.Substring(4, 4)
                        Dim dateBrith As Date = Date.ParseExact(dateXX, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(dateBrith.ToString("dd/MM/yyyy")) Then
                            Dim ddmm As Date = Date.ParseExact(dateXX, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim ddmm2 As Date = Date.ParseExact(dateXX2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim tmpAge As String = Nothing
                            If ddmm < Date.Now Then
                                ' The same tick trick as DisplayData2: the span becomes a DateTime
                                ' from year 1, and each part minus one gives years, months and
                                ' days. For example, born 1 Jan 2000 and ill 15 Mar 2010 gives 10
                                ' years, 2 months, 15 days.
                                Dim span As TimeSpan = ddmm2 - ddmm
                                Dim diff As New DateTime(span.Ticks)
                                tmpY = diff.Year - 1
                                tmpM = diff.Month - 1
                                tmpD = diff.Day - 1
                            Else
                                tmpY = 0
                                tmpM = 0
                                tmpD = 0
                            End If
                        Else
                            tmpY = 0
                            tmpM = 0
                            tmpD = 0
                        End If
                    Else
                        tmpY = 0
                        tmpM = 0
                        tmpD = 0

                    End If

                    ' For ages under 15, including the 0 used when the birth date is unknown,
                    ' NMEPAT gets the father's name from SELECT_NAME_PAT506, or the mother's when
                    ' FATHER is empty.
                    If tmpY < 15 Then
                        If dsData.Tables(0).Rows(i).Item("FATHER") <> "" Then
                            tmpPat506 = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dsData.Tables(0).Rows(i).Item("FATHER"))
                        Else
                            tmpPat506 = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dsData.Tables(0).Rows(i).Item("MOTHER"))
                        End If
                    End If

                    ' Fills the OOCUPAT column with the occupation looked up from OCCUPATION_OLD.
                    Dim tmpRelationCode As String = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(dsData.Tables(0).Rows(i).Item("OCCUPATION_OLD"))
                    Dim tmpHouseID As String = dsData.Tables(0).Rows(i).Item("ILLHOUSE")
                    ' ADDRCODE joins district, subdistrict and village in that order, while the
                    ' province code goes to its own column.
                    Dim tmpVillageCode As String = dsData.Tables(0).Rows(i).Item("ILLAMPUR") & dsData.Tables(0).Rows(i).Item("ILLTAMBON") & dsData.Tables(0).Rows(i).Item("ILLVILLAGE")
                    Dim tmpProvinceCode As String = dsData.Tables(0).Rows(i).Item("ILLCHANGWAT")
                    Dim tmpResult As String = dsData.Tables(0).Rows(i).Item("PTSTATUS")
                    ' A patient status of "9" is sent as "4". Every other status is passed through
                    ' unchanged.
                    If tmpResult = "9" Then tmpResult = "4"

                    Dim tmpDateSick As String = dsData.Tables(0).Rows(i).Item("ILLDATE")
                    Dim tmpDateDefine As String = dsData.Tables(0).Rows(i).Item("DATE_SERV")
                    Dim tmpDeadDate As String = ""
                    ' A null or empty death date is sent as an empty string.
                    If Not IsDBNull(dsData.Tables(0).Rows(i).Item("DATE_DEATH")) Then
                        If dsData.Tables(0).Rows(i).Item("DATE_DEATH") <> "" Then
                            tmpDeadDate = dsData.Tables(0).Rows(i).Item("DATE_DEATH")
                        Else
                            tmpDeadDate = ""
                        End If
                    Else
                        tmpDeadDate = ""
                    End If

                    Dim tmpSchool As String = dsData.Tables(0).Rows(i).Item("SCHOOL")
                    Dim tmpClass As String = ""
                    ' The query already returns '0' for a null CLASS, so this branch turns an
                    ' empty class into "0" as well.
                    If dsData.Tables(0).Rows(i).Item("CLASS1") = "" Then
                        tmpClass = "0"
                    Else
                        tmpClass = dsData.Tables(0).Rows(i).Item("CLASS1")
                    End If
                    Dim tmpRace As String = dsData.Tables(0).Rows(i).Item("RACE1")

                    'เช็คข้อมูลก่อนส่ง ลบa โรคออกไฟไฟ
                    Dim dsData2 As DataSet
                    ' Looks for an earlier copy with the same hospital code, SEQ, PID and ICD-10
                    ' code. Deleting it before the insert below keeps a single row per record in
                    ' m_ep2main.
                    dsData2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_ep2main", " where hospcode = '" & SqlText(vHcode) & "' and seq = '" & SqlText(tmpSeq) & "' and pid = '" & SqlText(tmpPID) & "' and icd10 = '" & SqlText(tmpDx) & "'")
                    If dsData2.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("m_ep2main", " where hospcode = '" & SqlText(vHcode) & "' and seq = '" & SqlText(tmpSeq) & "' and pid = '" & SqlText(tmpPID) & "' and icd10 = '" & SqlText(tmpDx) & "'")
                    End If

                    ' All text values pass through SqlText before being placed inside quotes.
                    ' Year, month and day are integers. E0 to PE1, METROPOL, HOSPITAL, TYPE,
                    ' INTIME and TO_E1 are sent as the fixed values shown, and both DATERECORD and
                    ' DATEREACH take DATE_SERV.
                    ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("m_ep2main (HOSPCODE,PID,SEQ,E0,E1,PE0,PE1,DISEASE,NAME,HN,NMEPAT,SEX,YEAR,MONTH,DAY,MARIETAL,RACE,RACE1,OOCUPAT,ADDRESS,ADDRCODE,PROVINCE,METROPOL,HOSPITAL,TYPE,RESULT,HSERV,CLASS,SCHOOL,DATESICK,DATEDEFINE,DATEDEATH,DATERECORD,DATEREACH,INTIME,TO_E1,ORGANISM,COMPLICA,IDCARD,ICD10,OFFICEID)", _
                    "'" & SqlText(vHcode) & "','" & SqlText(tmpPID) & "','" & SqlText(tmpSeq) & "','0','0','0','0','" & SqlText(tmpCode) & "','" & SqlText(tmpPatname) & "','" & SqlText(tmpHn) & "','" & SqlText(tmpPat506) & "','" & SqlText(tmpSex) & "','" & tmpY & "','" & tmpM & "','" & tmpD & "','" & SqlText(tmpMarry) & "','" & SqlText(tmpNation) & "','" & SqlText(tmpRace) & "','" & SqlText(tmpRelationCode) & "','" & SqlText(tmpHouseID) & "','" & SqlText(tmpVillageCode) & "','" & SqlText(tmpProvinceCode) & "','3','5','1','" & SqlText(tmpResult) & "','" & SqlText(tmpHSERV) & "','" & SqlText(tmpClass) & "','" & SqlText(tmpSchool) & "','" & SqlText(tmpDateSick) & "','" & SqlText(tmpDateDefine) & "','" & SqlText(tmpDeadDate) & "','" & SqlText(tmpDateDefine) & "','" & SqlText(tmpDateDefine) & "','TRUE','FALSE',NULL,NULL,'" & SqlText(tmpCID) & "','" & SqlText(tmpDx) & "','" & SqlText(vHcode) & "'")

                    ' The record is flagged only after its insert succeeds, so a record that threw
                    ' before this line stays unsent and is picked up again when CheckBox1 is
                    ' ticked.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SEND_ONLINE = '1'", " seq = '" & SqlText(tmpSeq) & "' and pid = '" & SqlText(tmpPID) & "' and diagcode = '" & SqlText(tmpDx) & "' and STATUS_AF <> '8'")

                Next

            Catch ex As Exception
                ' Names the patient being processed when the exception occurred. tmpPatname and
                ' tmpPID hold that row's values, or the previous row's if the failure came before
                ' they were set.
                MessageBox.Show("ไม่สามารถส่งข้อมูลของ " & tmpPatname & " (" & tmpPID & ")", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
        End If

        Cursor.Current = Cursors.WaitCursor
        MessageBox.Show("ส่งข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Returns "" for Nothing. Otherwise MySqlHelper.EscapeString escapes quote and backslash
    ''' characters so the value can sit inside a single-quoted MySQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Reads the connection settings from l_config_mypcu_pro row 01 into the ClsDataAccess3 shared
    ''' fields and tests the connection. cmd506 is enabled on success, and an error dialog is shown
    ''' on failure or exception.
    ''' </summary>
    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor

        Dim dsConnect As DataSet

        Dim strHost As String = ""
        Dim U_name As String = ""
        Dim P_word As String = ""
        Dim P_tt As String = ""
        Dim DBName As String = ""

        ' When the config row is missing, nothing is set and no connection test or message takes
        ' place.
        dsConnect = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        If dsConnect.Tables(0).Rows.Count > 0 Then
            strHost = CStr(dsConnect.Tables(0).Rows(0).Item("HOST"))
            U_name = CStr(dsConnect.Tables(0).Rows(0).Item("USERNAME"))
            P_word = CStr(dsConnect.Tables(0).Rows(0).Item("PASSWORD"))
            P_tt = CStr(dsConnect.Tables(0).Rows(0).Item("PORT"))
            DBName = CStr(dsConnect.Tables(0).Rows(0).Item("DATABASENAME"))

            ' These shared fields are what ClsDataAccess3 uses to reach the second database. They
            ' must be set before getDB_Conn_db3 and before any ClsBusiness3 or ClsBusinessEntity3
            ' call.
            ClsDataAccess3.G_DBIPServer3 = strHost        'IP  ที่ต้องการเชื่อมต่อ
            ClsDataAccess3.G_DBPortServer3 = P_tt         'Port ที่ต้องการเชื่อมต่อ
            ClsDataAccess3.G_DBUserName3 = U_name         'Username
            ClsDataAccess3.G_DBPassword3 = P_word         'Password 
            ClsDataAccess3.G_DBName3 = DBName        'DatabaseName
            Try
                ' A False result and an exception are handled the same way: a message, then an
                ' early return that skips resetting the cursor.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    cmd506.Enabled = True
                Else
                    MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
