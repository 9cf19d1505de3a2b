' Edits the vaccination records (m_epi rows) of one person. The person is looked up by PID when
' the form opens, their details and age are shown, and their rows whose STATUS_AF is not 8 are
' listed in ListView1. Timer1 runs the loading after Load: it binds the vaccine combo first, then
' SearchData runs ClearDataVacine, ShowData and DisplayData in turn. Clicking a row copies its
' hidden raw values into the entry boxes, tmpROWID and Label7; cmdSave_Click and DeleteData then
' update that row by ROWID, while cmdAdd_Click inserts a new row for pPID. Dates read from the
' database get 543 added to their year for display, and that amount is taken off again before a
' date is written back.
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity

Public Class frmEPIedit
    ''' <summary>
    ''' Timer1_Tick fills this with the raw CID column value for SearchData's query. SearchData then
    ''' replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Holds the result of the most recent CheckData call. When it is False, cmdSave_Click and
    ''' cmdAdd_Click ask for a Yes/No confirmation before writing.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpVACCINETYPE As String = ""
    ''' <summary>
    ''' ROWID of the row last clicked in ListView1. It is the only condition in the UPDATE issued by
    ''' cmdSave_Click and by DeleteData, so both act on that single row.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Collects the comma-joined error descriptions built by LoadValidateResult. It is reset at the
    ''' start of every call.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    Private Sub frmEPIedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label7.Text = ""
        With ListView1
            ' The zero-width columns carry raw values the user never sees: service date, SEQ,
            ' provider code, place code, ROWID and CODE_ID. ListView1Action reads them back by
            ' index, so three things must stay in step: the column order here, the SubItems.Add
            ' order in DisplayData, and the indexes used in ListView1Action.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)       '0
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)      '1
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)      '2
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)      '3
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)       '4
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)    '5
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)      '6
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)        '7
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)      '8
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)        '9
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)        '10
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Left)        '11
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)  '12
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        '--- Load Data Search ----
        If vPSEARCH = "1" Then  'PID
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then  'HN
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then  'CID
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then  'Name
            txtName.Select()
        End If
        '----
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        ' The data loading lives in Timer1_Tick, so it runs on a later tick rather than inside the
        ' Load handler.
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Sets the interval used between ticks. Any first tick has already fired under the
        ' interval set elsewhere.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        '--- cboVACCINETYPE ----
        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(VACCINE_CODE),' = ',VACCINE_DESC_T,' (',VACCINE_DESC_E,')') AS VACCINE_DESC,VACCINE_CODE", "l_vaccinetype", " WHERE STATUS = '1' ORDER BY VACCINE_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVACCINETYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "VACCINE_DESC"
                .ValueMember = "VACCINE_CODE"
                .SelectedIndex = 0

            End With
        End If
        '---- PID ----
        If pPID <> "" Then
            txtPID.Text = pPID
            If txtPID.Text <> "" Then
                ' The PID is escaped before it goes into the query text. Only exactly one matching
                ' person continues; two or more, or none, shows a message and loads nothing.
                ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    ' The single match's CID is stored, and SearchData then reloads the person by
                    ' CID rather than by PID.
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Else
                txtHN.Select()
            End If
        End If
        Cursor.Current = Cursors.Default
        ' Disabling the timer at the end of the normal path stops the loading from repeating on
        ' the next tick.
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Clears the identity and vaccine boxes, then reads the first m_person row matching tmpCID
    ''' whose STATUS_AF is not 8. With no row, the boxes stay cleared and the Add button keeps its
    ''' previous state.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        ClearDataVacine()
        Dim ds As DataSet
        Dim prename As String = ""
        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' pPID is overwritten with the found PID; cmdAdd_Click inserts new rows under pPID.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString

            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME pass through Decode before display, while PID, HN and SEX
                ' are shown as stored.
                txtCID.Text = Decode(CStr(ds.Tables(0).Rows(0)("CID"))).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            'Patient name
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                prename = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' The PRENAME code is turned into text by SELECT_NAME_PRENAME and put in front of
                ' the first name. A null PRENAME adds nothing.
                prename = Lc_Business.SELECT_NAME_PRENAME(prename)
            Else
                prename = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = prename & Decode(CStr(ds.Tables(0).Rows(0)("NAME"))).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(CStr(ds.Tables(0).Rows(0)("LNAME"))).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                ' Only SEX values 1 and 2 set txtSex; any other non-null value leaves txtSex
                ' unchanged.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            '---- คำนวนอายุ วัน เดือน ปี เกิด ---- 
            Dim time As String
            ' BIRTH is read as yyyyMMdd text, and 543 is added to its first four digits. For
            ' example, 20150310 becomes 25580310, which is then parsed with the current culture.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) AndAlso ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                time = CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                Dim tmpBirth = DateTime.ParseExact(time, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The parsed birth date is formatted as dd/MM/yyyy and checked by CheckDate. If
                ' the check fails, txtAGE shows the error text and txtBIRTH stays empty, as
                ' ClearData left it.
                If CheckDate(tmpBirth.ToString("dd/MM/yyyy")) = True Then       'ตรวจสอบวันที่ในเดือน
                    txtBIRTH.Text = DateTime.ParseExact(time, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    '--- Get Age ----
                    Dim dateBirth As Date
                    dateBirth = DateTime.ParseExact(time, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim Years As Integer = 0
                    Dim Months As Integer = 0
                    Dim Days As Integer = 0
                    Dim dateEnd As String = Nothing
                    If dateBirth < DateTime.Now Then
                        Dim diff = DateTime.Now - dateBirth
                        ' The time span's ticks are read as a DateTime counted from 1 January of
                        ' year 1, so each part minus one gives the elapsed years, months and days.
                        ' For example, a gap of 400 days lands on 5 February of year 2, giving 1
                        ' year, 1 month and 4 days.
                        Dim diffDate As Date = New DateTime(diff.Ticks)
                        Years = diffDate.Year - 1
                        Months = (diffDate.Month - 1)
                        Days = (diffDate.Day - 1)
                        txtAGE.Text = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                        ' The years, months and days are also kept as strings in tmpAge, tmpAgeM
                        ' and tmpAgeD.
                        tmpAge = Years.ToString
                        tmpAgeM = Months.ToString
                        tmpAgeD = Days.ToString
                    Else
                        ' A birth date that is not earlier than the current time shows the error
                        ' text instead of an age.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                ' A null or empty BIRTH blanks txtBIRTH and leaves txtAGE as ClearData set it.
                txtBIRTH.Text = Nothing
            End If
            ' Add is enabled only on this found-person path, so an insert always has a pPID from a
            ' loaded person.
            cmdAdd.Enabled = True
            '----- Invoke DataView ----
            ShowData()
            txtDATE_SERV.Select()
        End If
    End Sub
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
    End Sub
    ''' <summary>
    ''' Lists the person's m_epi rows whose STATUS_AF is not 8, joined to m_person to get BIRTH.
    ''' RadioButton1 sorts them by DATE_SERV; otherwise they are sorted by VACCINETYPE.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = Lc_Business.SELECT_TABLE("A.ROWID,LOT_NO,A.CODE_ID,DATE_SERV,SEQ,VACCINETYPE,LOT_NO,VACCINEPLACE,PROVIDER,BIRTH,A.D_UPDATE,A.STATUS_AF", "m_epi A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND A.STATUS_AF <> '8' ORDER BY DATE_SERV ")
        Else
            ds = Lc_Business.SELECT_TABLE("A.ROWID,LOT_NO,A.CODE_ID,DATE_SERV,SEQ,VACCINETYPE,LOT_NO,VACCINEPLACE,PROVIDER,BIRTH,A.D_UPDATE,A.STATUS_AF", "m_epi A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND A.STATUS_AF <> '8' ORDER BY VACCINETYPE ")
        End If
        ' Only a non-empty result reaches DisplayData, which is the method that clears and refills
        ' ListView1. Label2 shows the count with thousands separators, so 1234 rows reads 1,234.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Builds one item per row and adds its subitems in the column order set up in Load. Each
    ''' branch adds the same number of subitems, which keeps the later indexes lined up whether or
    ''' not values are null.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim str() As String = Nothing
        Dim strAge As String = ""
        Dim txtAge As String = ""
        Try
            ListView1.Items.Clear()
            ' Repainting is held from BeginUpdate until EndUpdate after the loop.
            ListView1.BeginUpdate()
            Dim dr As DataRow
            Dim item As ListViewItem
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The raw DATE_SERV becomes the item text in hidden column 0. Column 1 shows the
                ' same date with 543 added to the year, in d MMM yyyy form.
                If dr("DATE_SERV") <> "" Then
                    item = ListView1.Items.Add(dr("DATE_SERV"))
                    Dim dtDateS As Date
                    dtDateS = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(dtDateS.ToString("d MMM yyyy"))  '1
                Else
                    item = ListView1.Items.Add("")
                    item.SubItems.Add("")
                End If
                If IsDBNull(dr("BIRTH")) Then
                    tmpAge = "ไม่มีข้อมูล"
                    item.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        Dim time As String = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                        Dim tmpBirth As Date = DateTime.ParseExact(time, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpBirth.ToString("dd/MM/yyyy")) = True Then       'ตรวจสอบวันที่ในเดือน

                            ' The age at the time of service uses the same tick method as
                            ' SearchData, but measures from birth to DATE_SERV instead of to now.
                            ' It is written as Y/M/D, so a 400-day gap shows 1/1/4.
                            Dim time2 As String = CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)
                            Dim dtnow As Date = DateTime.ParseExact(time2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim dateBirth As Date
                            dateBirth = DateTime.ParseExact(time, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim Years As Integer = 0
                            Dim Months As Integer = 0
                            Dim Days As Integer = 0
                            Dim dateEnd As String = Nothing

                            If dateBirth < dtnow Then
                                Dim diff = dtnow - dateBirth
                                Dim diffDate As Date = New DateTime(diff.Ticks)
                                Years = diffDate.Year - 1
                                Months = (diffDate.Month - 1)
                                Days = (diffDate.Day - 1)
                                txtAge = Years.ToString & "/" & Months.ToString & "/" & Days.ToString
                            Else
                                ' A birth date that is not before the service date shows 0/0/0.
                                txtAge = "0/0/0"
                            End If
                            item.SubItems.Add(txtAge)
                        Else
                            ' A birth date that fails CheckDate leaves the age column blank.
                            item.SubItems.Add("")
                            txtAge = ""
                        End If
                    Else
                        txtAge = "ไม่มีข้อมูล"
                        item.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(dr("SEQ")) Then
                    item.SubItems.Add(dr("SEQ"))            '3
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("VACCINETYPE")) Then                 '4 รหัสวัคซีน
                    item.SubItems.Add(dr("VACCINETYPE"))
                    ' The descriptions of the vaccine code, provider and place come from separate
                    ' Lc_Business calls for every row.
                    item.SubItems.Add(Lc_Business.SELECT_NAME_VACCINETYPE(dr("VACCINETYPE")))
                Else
                    item.SubItems.Add("")        '4
                    item.SubItems.Add("")        '5
                End If
                If Not IsDBNull(dr("PROVIDER")) Then                 '6 รหัสบุคลากร
                    item.SubItems.Add(dr("PROVIDER"))
                    item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    item.SubItems.Add("")        '6
                    item.SubItems.Add("")        '7
                End If
                If Not IsDBNull(dr("VACCINEPLACE")) Then                 '8
                    ' The visible place column shows "code : name", and the bare code follows in
                    ' hidden column 9 for ListView1Action.
                    item.SubItems.Add(dr("VACCINEPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(CStr(dr("VACCINEPLACE"))))
                    item.SubItems.Add(dr("VACCINEPLACE"))
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("ROWID")) Then                 'ROWID
                    item.SubItems.Add(dr("ROWID"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("CODE_ID")) Then                 'CODE_ID
                    item.SubItems.Add(dr("CODE_ID"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("D_UPDATE")) Then
                    ' D_UPDATE's first eight characters, with the year offset added, are checked
                    ' by CheckDate. If they pass, all 14 characters are parsed as yyyyMMddHHmmss,
                    ' so 20230115103000 is read as 25660115103000 and shown with its time.
                    If dr("D_UPDATE") <> "" Then
                        Dim dtD_Update As Date
                        dtD_Update = DateTime.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(dtD_Update.ToString("dd/MM/yyyy")) = False Then
                            item.SubItems.Add("")
                        Else
                            item.SubItems.Add(DateTime.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                End If
                ' Rows at even indexes get the MintCream tint; a row with STATUS_AF of 0 is then
                ' painted orange regardless.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                'STATUS_AF
                If dr("STATUS_AF") = "0" Then
                    item.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception during the fill shows its message under the title Error002. Items
            ' added before the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the place label and box, the vaccine code box and the combo's first entry. The
    ''' service date box is not touched here.
    ''' </summary>
    Private Sub ClearDataVacine()
        lblVACCINEPLACE.Text = ""
        txtVACCINEPLACE.Text = ""
        txtVACCINETYPE.Text = ""
        cboVACCINETYPE.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Copies the selected row's hidden values into the entry boxes and form fields. It then
    ''' switches the buttons to edit mode, recolours the boxes through CheckData, and loads the
    ''' error tooltip.
    ''' </summary>
    Private Sub ListView1Action()
        '---- Bind Data to Entry Control ----
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvItem As ListViewItem = ListView1.SelectedItems(i)
            ' Column 0 holds the raw date, so 543 is added to its year and the result is shown as
            ' dd/MM/yyyy. cmdSave_Click later parses this text and takes the 543 off again.
            txtDATE_SERV.Text = DateTime.ParseExact(CDbl(lvItem.SubItems(0).Text.Substring(0, 4)) + 543 & lvItem.SubItems(0).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            tmpDATESERV = lvItem.SubItems(0).Text
            '-- รหัสวัคซีน ----
            txtVACCINETYPE.Text = lvItem.SubItems(4).Text
            tmpVACCINETYPE = lvItem.SubItems(4).Text
            '-- SEQ ----
            tmpSEQ = lvItem.SubItems(3).Text
            '---- สถานที่ส่งวัคซีน ----
            txtVACCINEPLACE.Text = lvItem.SubItems(9).Text
            '---- ROWID ----
            tmpROWID = lvItem.SubItems(10).Text
            '--- ErrorCode
            Label7.Text = lvItem.SubItems(11).Text
        Next
        ' The combo is synced to the code, and the place label is refreshed from the place code.
        cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
        lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        ' While a row is selected, Add is off, so editing that row goes through an UPDATE rather
        ' than a second insert.
        cmdAdd.Enabled = False
        cmdDel.Enabled = True
        cmdSave.Enabled = True
        CheckData()
        LoadValidateResult(Label7.Text)
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Checks the date, the vaccine code and the place in turn. Each failing box turns LightPink
    ''' and each passing box turns light yellow (255, 255, 128); chkData is False if any one fails.
    ''' </summary>
    Private Sub CheckData()    '--- ตรวจสอบข้อมูลก่อนบันทัีก ----
        chkData = True
        'Validate ก่อนบันทึกทุกครั้ง ---
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        ElseIf CheckDate(txtDATE_SERV.Text) = False Then
            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        Else
            txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then   'รหัสวัคซีน
            txtVACCINETYPE.BackColor = Color.LightPink
            chkData = False
        Else
            txtVACCINETYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If CheckHOSP(txtVACCINEPLACE.Text) = False Then          'สถานที่รับวัคซีน
            txtVACCINEPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub
    ''' <summary>
    ''' On Enter, a non-empty date is checked by CheckDate and then by CheckDateToday. On failure, a
    ''' message shows, the box is cleared and focus stays on it. An empty date skips both checks and
    ''' goes straight to CheckData.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        '--- ตรวจสอบว่าวันที่มากกว่าวันปัจจุบัน ---
                        Dim d As Date = Me.txtDATE_SERV.Text
                        Dim NewDate As Date
                        NewDate = d.AddYears(-543)
                        If CheckDateToday(NewDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If
                ' CheckData runs after a date passes, or when the box is empty, and focus then
                ' moves to the vaccine code box.
                CheckData()
                txtVACCINETYPE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same two checks as the Enter handler, but it neither forces focus back nor calls
    ''' CheckData.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else
                '--- ตรวจสอบว่าวันที่มากกว่าวันปัจจุบัน ---
                Dim d As Date = Me.txtDATE_SERV.Text
                Dim NewDate As Date
                NewDate = d.AddYears(-543)
                If CheckDateToday(NewDate.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the picker. The picker's Enter key, ValueChanged and LostFocus handlers all copy its
    ''' value into txtDATE_SERV as dd/MM/yyyy.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(sender As Object, e As EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ' Losing focus also moves focus on to the vaccine code box.
        txtVACCINETYPE.Select()
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' On Enter, a non-empty code that fails CheckVACCINETYPE shows a message and selects the text
    ''' for retyping. Otherwise the combo is synced and focus moves to the place box. An empty code
    ''' passes this test but still fails in CheckData.
    ''' </summary>
    Private Sub txtVACCINETYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVACCINETYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtVACCINETYPE.Text <> "" And CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINETYPE.Select()
                    txtVACCINETYPE.SelectAll()
                Else
                    cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
                    txtVACCINEPLACE.Select()
                End If
                CheckData() 'กำหนดสีของ Text Box
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Does the same checks as the Enter handler without moving focus forward.
    ''' </summary>
    Private Sub txtVACCINETYPE_Leave(sender As Object, e As EventArgs) Handles txtVACCINETYPE.Leave
        If txtVACCINETYPE.Text <> "" And CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then
            MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
        Else
            cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
        End If
        CheckData() 'กำหนดสีของ Text Box
    End Sub
    Private Sub cboVACCINETYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVACCINETYPE.SelectionChangeCommitted
        ' Keeps the code box in step with a choice made in the combo. The text handlers sync in
        ' the other direction.
        txtVACCINETYPE.Text = cboVACCINETYPE.SelectedValue
    End Sub
    ''' <summary>
    ''' On Enter, the place code is checked with underscores ignored. An empty or valid code turns
    ''' the box yellow and fills the name label. Focus then goes to Save when a row is being edited,
    ''' otherwise to Add.
    ''' </summary>
    Private Sub txtVACCINEPLACE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVACCINEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINEPLACE.BackColor = Color.LightPink
                    txtVACCINEPLACE.Select()
                    txtVACCINEPLACE.SelectAll()
                Else
                    txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
                    If cmdSave.Enabled = True Then
                        cmdSave.Focus()
                    Else
                        cmdAdd.Focus()
                    End If
                End If
                CheckData() 'กำหนดสีของ Text Box
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same place check as the Enter handler without moving focus.
    ''' </summary>
    Private Sub txtVACCINEPLACE_Leave(sender As Object, e As EventArgs) Handles txtVACCINEPLACE.Leave
        If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.BackColor = Color.LightPink
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        End If
        CheckData() 'กำหนดสีของ Text Box
    End Sub
    '---- Update Table m_epi ----
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Requires a vaccine code and a place before writing. It then rewrites the clicked row's
        ' type, place, date and D_UPDATE, sets its STATUS_AF to 2, and resets the form to add
        ' mode.
        Dim t_sysdate As String      'เวลาปัจจุบัน
        Dim tmpDate As String
        Dim tmpstrVACCINETYPE As String
        Dim tmpstrVACCINEPLACE As String
        If txtVACCINETYPE.Text = "" Then
            MessageBox.Show("กำหนดรหัสวัคซีนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
        ElseIf txtVACCINEPLACE.Text = "" Then
            MessageBox.Show("บันทึกสถานที่ให้วัคซีนก่อน! กรณีไม่ทราบให้ใส่ 99999 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            '---- แปลงวันที่ ----
            Dim dDate As Date
            ' The box text becomes a Date, is formatted as yyyyMMdd, and has 543 taken off its
            ' first four digits, so 25660115 is stored as 20230115. This reverses the addition
            ' made in ListView1Action.
            dDate = txtDATE_SERV.Text
            tmpDate = dDate.ToString("yyyyMMdd")
            tmpDate = CDbl(tmpDate.ToString.Substring(0, 4)) - 543 & tmpDate.ToString.Substring(4, 4)
            tmpstrVACCINETYPE = MySqlHelper.EscapeString(txtVACCINETYPE.Text)   'ประเภทวัคซีน
            tmpstrVACCINEPLACE = MySqlHelper.EscapeString(txtVACCINEPLACE.Text)   'สถานที่ให้วัคซีน
            ' The first four characters of MySQL_Sysdate lose 543 and the next ten (MMddHHmmss)
            ' are appended. The result is the 14-digit stamp that DisplayData parses back.
            t_sysdate = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)          'เวลาปัจจุบัน
            '------
            If chkData = False Then
                If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbNo Then
                    Exit Sub
                End If
            End If
            '------- บันทึกตาราง m_epi -------
            Lc_BusinessEntity.Updatem_table("m_epi", _
             "VACCINETYPE = '" & tmpstrVACCINETYPE & "',VACCINEPLACE = '" & tmpstrVACCINEPLACE & "', DATE_SERV = '" & tmpDate & "',D_UPDATE = '" & t_sysdate & "',STATUS_AF = '2' ", _
              "ROWID = '" & tmpROWID & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Save and Delete are switched off and Add on again, since tmpROWID still names the
            ' row that was just saved.
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            ClearDataVacine()
            ShowData()       'Refresh ListView
            ' The date box is cleared only here; ClearDataVacine leaves it alone.
            txtDATE_SERV.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new m_epi row for pPID with an empty SEQ, the converted date, the current stamp,
    ''' vUSERID and STATUS_AF 2, after the same confirmation as Save.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim t_sysdate As String      'เวลาปัจจุบัน
        Dim tmpDate As String
        Dim tmpstrVACCINETYPE As String
        Dim tmpstrVACCINEPLACE As String
        ' A place equal to vHcode is refused before any other check. vHcode is also the value
        ' written into HOSPCODE for the new row.
        If txtVACCINEPLACE.Text = vHcode Then
            MessageBox.Show("ไม่สามารถบันทึกได้ ใช้เฉพาะบันทึกความครอบคลุมเท่านั้น (ไม่ได้ให้บริการเอง)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        ElseIf txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ให้บริการก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
        ElseIf txtVACCINETYPE.Text = "" Then
            MessageBox.Show("กำหนดรหัสวัคซีนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
        ElseIf txtVACCINEPLACE.Text = "" Then
            MessageBox.Show("บันทึกสถานที่ให้วัคซีนก่อน! กรณีไม่ทราบให้ใส่ 99999 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            '---- แปลงวันที่ ----
            Dim dDate As Date
            dDate = txtDATE_SERV.Text
            tmpDate = dDate.ToString("yyyyMMdd")
            ' The date is converted the same way as in cmdSave_Click: formatted as yyyyMMdd with
            ' 543 taken off the first four digits.
            tmpDate = CDbl(tmpDate.ToString.Substring(0, 4)) - 543 & tmpDate.ToString.Substring(4, 4)
            tmpstrVACCINETYPE = MySqlHelper.EscapeString(txtVACCINETYPE.Text)   'ประเภทวัคซีน
            tmpstrVACCINEPLACE = MySqlHelper.EscapeString(txtVACCINEPLACE.Text)   'สถานที่ให้วัคซีน
            t_sysdate = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)          'เวลาปัจจุบัน
            '------
            If chkData = False Then
                If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbNo Then
                    Exit Sub
                End If
            End If
            '------- บันทึก m_epi -------
            Lc_BusinessEntity.Insertm_table("m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,D_UPDATE,USER_REC,STATUS_AF)", _
             "'" & vHcode & "','" & pPID & "','','" & tmpDate & "','" & tmpstrVACCINETYPE & "','" & tmpstrVACCINEPLACE & "','" & t_sysdate & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            ' Unlike cmdSave_Click, this does not clear the service date, so the next entry starts
            ' with the same date.
            ClearDataVacine()
            ShowData()       'Refresh ListView
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then marks the clicked row with STATUS_AF 8 and stamps D_UPDATE and
    ''' USER_REC. ShowData and SearchData skip STATUS_AF 8, so the row leaves the list but stays in
    ''' the table.
    ''' </summary>
    Private Sub DeleteData()        '---- Update STATUS_AF = 8 ---- 
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbNo Then
            Exit Sub
        End If
        Dim t_sysdate As String      'เวลาปัจจุบัน
        t_sysdate = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)          'เวลาปัจจุบัน
        Lc_BusinessEntity.Updatem_table("m_epi", " STATUS_AF = '8', D_UPDATE = '" & t_sysdate & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataVacine()
        ShowData()
    End Sub
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        DeleteData()
    End Sub
    ''' <summary>
    ''' Splits the comma-separated codes from Label7 and looks up each code's ERROR_DESC in
    ''' l_configcheck. The descriptions are joined with commas into Label7's tooltip, so "A,B" gives
    ''' "descA,descB".
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorCode() As String
        Dim strErrorCode As String
        Dim tmpErrorDesc As String = ""
        tmpErrorDesc2 = ""  'Reset ก่อน
        Try
            ' Leaving here happens before SetToolTip, so an empty code list keeps whatever tooltip
            ' Label7 already had.
            If strVal = "" Then Exit Sub
            tmpErrorCode = strVal.Split(",")
            Dim ds As DataSet
            For Each strErrorCode In tmpErrorCode
                ds = Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & strErrorCode & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' When a code has no row, tmpErrorDesc keeps the previous code's description,
                    ' which is then appended again.
                    tmpErrorDesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpErrorDesc
                End If
            Next
        Catch ex As Exception
        End Try
        ToolTip1.SetToolTip(Label7, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Ticking the box fills the place with the fixed code 99999 and its looked-up name; unticking
    ''' it clears both. CheckData then recolours the boxes.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            txtVACCINEPLACE.Text = "99999"
            lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        Else
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
        End If
        CheckData() 'กำหนดสีของ Text Box
    End Sub
    ''' <summary>
    ''' Opens frmHospSearch modally and, after it closes, reads the shared vTmpHcode into the place
    ''' box. vTmpHcode is then reset to an empty string so a later search starts empty.
    ''' </summary>
    Private Sub cmdHospDeath_Click(sender As Object, e As EventArgs) Handles cmdHospDeath.Click
        '--- เรียกใช้หน้าค้นหาข้อมูลหน่วยบริการ ----
        Dim HospSCH As New frmHospSearch
        HospSCH.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblVACCINEPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
    End Sub
    ''' <summary>
    ''' Both radio buttons re-run ShowData, which reads RadioButton1 to choose between date order
    ''' and vaccine code order.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
End Class
