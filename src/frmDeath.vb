''' <summary>
''' Finds one person by PID, HN, CID or name, shows their details, age and photo, and lists death
''' records in ListView1 while building a matching report table. Every search path resolves one
''' m_person row, puts its stored CID in tmpCID and calls SearchData, which clears the boxes and
''' refills them from that row. The listing buttons each run their own query over m_death, m_person,
''' l_icd10 and m_home and pass the result to DisplayData, which fills ListView1 and rebuilds dsRpt;
''' Button3 hands dsRpt to the report viewer, so a list must be shown first. The shared values pPID,
''' pROWID, vName and vLname carry the chosen person to and from the frmNameSearch, frmDeathEdit and
''' frmPersonAdd dialogs. Button1 and Button2 copy the death date from m_death into discharge fields
''' of m_person and m_chronic.
''' </summary>
Public Class frmDeath
    ''' <summary>
    ''' Holds the CID that SearchData queries with. Search handlers set it to the stored, encoded
    ''' CID read from m_person, SearchData then replaces it with the decoded text, and DisplayData
    ''' replaces it with each row's decoded CID, so every caller sets it from a fresh m_person row
    ''' just before calling SearchData.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set True by the first Enter in txtCID and never set back to False in this form, so
    ''' txtCID_Leave runs its own lookup only until Enter has been pressed there once.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the last person loaded by SearchData; "1" picks the male label and picture, and
    ''' ShowImage gives any other value the female picture.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Year, month and day parts of the age worked out in SearchData, kept as text; only set when
    ''' the birth date passes the checks.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Report data rebuilt by each DisplayData call; after a non-empty list it holds exactly one
    ''' table with columns FIELD1 to FIELD13, which Button3 passes to the report viewer.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and Value are bound late when
    ''' Button3 sets them; the same instance is reused each time the report opens.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmDeath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Panel2 holds the date range and is enabled only by RadioButton2; cmdEdit stays off until
        ' SearchData finds a person.
        Panel2.Enabled = False
        cmdEdit.Enabled = False

        ' The column order must match the order DisplayData adds subitems: ROWID as the item text,
        ' then PID through the update time and CODE_ID. Width-0 columns hide ROWID, birth date and
        ' CODE_ID but still hold values, and ListView1Action reads ROWID and PID by position 0 and
        ' 1.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เสียชีวิต", 150, HorizontalAlignment.Left)
            .Columns.Add("สาเหตุการเสียชีวิต", 300, HorizontalAlignment.Left)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' vPSEARCH picks which search box gets focus first; any value other than "1" to "4" leaves
        ' the default focus.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If


        ' Run once on load only, so the cmdDataError button is not refreshed after later edits in
        ' this form.
        CheckError()

    End Sub

    Private Sub CheckError()
        ' cmdDataError is shown only when some m_death row has STATUS_AF '0', the same rows
        ' cmdDataError_Click lists and DisplayData colours orange.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_death  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up a non-deleted person (STATUS_AF &lt;&gt; '8') by PID: exactly one match goes
    ''' to SearchData, several show an error, and none shows a warning and clears the form. An empty
    ''' box passes focus on to txtHN, forming the chain PID, HN, CID, name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim ds As DataSet
                    ' SqlText escapes the typed text before it is spliced into the single-quoted
                    ' WHERE literal.
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same one-match rule as the PID search, keyed on HN; an empty box moves focus to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then

                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If

                Else
                    txtCID.Select()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enter looks up the CID; unlike the PID and HN handlers, any exception here is swallowed
    ''' without a message. When no person matches, the user may clear the form and open frmPersonAdd
    ''' modally; the form is not reloaded after that dialog closes.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True

                ' Underscores and spaces are removed first, so a box holding only those characters
                ' counts as empty and focus moves on to txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet
                    ' The cleaned CID is run through ModEnCrypt.Encode because m_person stores CID
                    ' in encoded form and the match is made on that stored value.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then

                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else

                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf &
                                       "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                            Dim tmpTxt As String = ""
                            tmpTxt = txtCID.Text
                            ClearData()

                            tmpAdd = True

                            Dim Add As New frmPersonAdd
                            Add.ShowDialog()

                        Else
                            Exit Sub
                        End If


                    End If

                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup and add prompt when focus leaves txtCID, but only while tmpEnter is
    ''' still False; this handler has no Try, so errors go to the caller of the event.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then

                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                    Dim tmpTxt As String = ""
                    tmpTxt = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim Add As New frmPersonAdd
                    Add.ShowDialog()

                Else
                    Exit Sub
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when the PID and CID boxes are empty and SearchForm is empty. vName
    ''' passes the typed name to the modal frmNameSearch, and pPID is read afterwards as the chosen
    ''' person; an empty pPID leaves the form unchanged.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text

                        Dim frmSearchForm As New frmNameSearch
                        frmSearchForm.ShowDialog()
                        ' Cleared right after the dialog so the name filter does not carry into
                        ' later opens of frmNameSearch.
                        vName = ""

                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then

                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If

                    End If
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Like txtName_KeyDown but passes both first name and surname through vName and vLname, and
    ''' clears pPID afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text

                        Dim frmSearchForm As New frmNameSearch
                        frmSearchForm.ShowDialog()
                        vLname = ""

                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                        ' Reached after a single match or when pPID was already empty; the Exit
                        ' Sub branches return before it and leave pPID set.
                        pPID = ""
                    End If

                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the boxes, then loads the person whose stored CID equals tmpCID and fills PID, HN,
    ''' CID, name, sex, birth date, age and photo; if no row matches, only the clearing happens.
    ''' Date parsing here has no Try, so an exception reaches the calling handler.
    ''' </summary>
    Private Sub SearchData()
        ClearData()

        Dim ds As DataSet
        Dim tmpPName As String = ""
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            ' Edit is allowed only once a person is loaded into the boxes.
            cmdEdit.Enabled = True
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            ' pPID and hHID are shared values that the dialogs opened from this form read.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                ' From here on tmpCID holds the decoded CID, not the stored form the query needed.
                tmpCID = txtCID.Text

            Else
                txtCID.Text = ""

            End If

            ' PRENAME is a code mapped to its title text, which is put directly in front of the
            ' decoded first name with no space between.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                tmpPName = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                tmpPName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPName)
            Else
                tmpPName = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = tmpPName & ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                ' Only codes "1" and "2" set txtSex; any other code leaves the earlier text, since
                ' ClearData does not clear txtSex.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is stored as yyyyMMdd with a Gregorian year; 543 is added to give the
            ' Buddhist-era year the parse expects. Example: "19800315" becomes 1980 + 543 = 2523,
            ' giving "25230315".
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then

                Dim tmpDateBirth As String = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                'ตรวจสอบข้อมูลเป็น พศ และเป็นวันที่จริง

                If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                    txtBIRTH.Text = DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim Bdate As Date = DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                    Dim v_year As Integer = 0
                    Dim v_month As Integer = 0
                    Dim v_day As Integer = 0
                    Dim v_age As String = Nothing
                    ' A birth date that is not before now gets the invalid-birth-date text instead
                    ' of an age.
                    If Bdate < Date.Now Then

                        Dim Age As New TimeSpan

                        ' The elapsed time is turned into a DateTime counted from 1 Jan of year 1,
                        ' so year - 1, month - 1 and day - 1 give whole years, months and days.
                        ' Example: 400 days lands on 5 Feb of year 2, read as 1 year 1 month 4
                        ' days.
                        Age = Date.Now.Subtract(Bdate)

                        Dim tmpDate As Date = New DateTime(CType(Age.Ticks, Long))

                        v_year = tmpDate.Year - 1
                        v_month = tmpDate.Month - 1

                        v_day = tmpDate.Day - 1

                        txtAGE.Text = v_year.ToString & " ปี " & v_month.ToString & " เดือน " & v_day.ToString & " วัน "
                        tmpAge = v_year.ToString
                        tmpAgeM = v_month.ToString
                        tmpAgeD = v_day.ToString

                    Else

                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"

                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If


            ' With vImage "0" the photo comes from files in PicPer, tried as PID.png, PID.jpg,
            ' CID.png, then CID.jpg, falling back to man.png or woman.png by SEX; any other vImage
            ' reads the picture from the database through ShowImage.
            If vImage = "0" Then

                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")

                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else

                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        'รูปภาพ ชาย
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")

                    Else
                        'รูปภาพ หญิง

                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")

                    End If
                End If
            Else
                ShowImage()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Loads the photo blob from m_image_person for the decoded CID in txtCID, unlike m_person,
    ''' which is matched on the encoded CID. Any error while building the image is swallowed and the
    ''' earlier picture stays. When no row exists, the default picture is chosen from tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim tmpDs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")

        'วิธีแสดงข้อมูลจากฐานข้อมูล แบบรูปภาพ
        If tmpDs.Tables(0).Rows.Count > 0 Then
            Dim img As Image
            Dim data As Byte()
            Try
                data = tmpDs.Tables(0).Rows(0).Item("IMG")
                Dim ms As New System.IO.MemoryStream(data)
                img = System.Drawing.Image.FromStream(ms)

                PictureBox1.Image = img
                ms.Close()

            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                'รูปภาพ ชาย
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")

            Else
                'รูปภาพ หญิง

                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears only the text boxes; txtSex, the picture, cmdEdit and the tmp fields keep their
    ''' values until the next SearchData sets them.
    ''' </summary>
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
    ''' Doubles backslashes and single quotes so the value stays inside a single-quoted SQL literal.
    ''' Example: O'Neil becomes O''Neil and a\b becomes a\\b; the backslashes are doubled first, so
    ''' the quote step adds no backslashes of its own.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Lists the death records of the person in txtPID, newest DDEATH first, through DisplayData,
    ''' or clears the list and shows a zero count.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_death A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.CDEATH = C.CODE)",
                                                     " WHERE A.PID = '" & SqlText(txtPID.Text) & "' AND  A.STATUS_AF <> '8' ORDER BY DDEATH DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 from the rows and builds the report table dtbItem in the same loop, one
    ''' report row per list item. The rows must carry ROWID, PID, HN, CID, PRENAME, NAME, LNAME,
    ''' BIRTH, HOUSE, VILLAGE, CHANGWAT, AMPUR, TAMBON, DDEATH, CDEATH, DESC_THAI, DESC_ENG,
    ''' D_UPDATE and STATUS_AF; a missing column throws into the Catch. It also overwrites the
    ''' form-level tmpCID.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim dr As DataRow = Nothing
        Dim tmpField() As String = Nothing

        'สร้าง Table
        Dim colrptF1 As DataColumn = Nothing
        Dim colrptF2 As DataColumn = Nothing
        Dim colrptF3 As DataColumn = Nothing
        Dim colrptF4 As DataColumn = Nothing
        Dim colrptF5 As DataColumn = Nothing
        Dim colrptF6 As DataColumn = Nothing
        Dim colrptF7 As DataColumn = Nothing
        Dim colrptF8 As DataColumn = Nothing
        Dim colrptF9 As DataColumn = Nothing
        Dim colrptF10 As DataColumn = Nothing
        Dim colrptF11 As DataColumn = Nothing
        Dim colrptF12 As DataColumn = Nothing
        Dim colrptF13 As DataColumn = Nothing

        Dim tmpBirth As String = ""
        Dim tmpPName As String = ""
        Dim tmpPatient As String = ""
        Dim tmpSEQ As String = ""
        Dim tmpAge As Integer = 0
        Dim tmpHNO As String = ""
        Dim tmpDateDead As String = ""
        Dim tmpDescDead As String = ""

        Dim CuDate As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        '--ต้อง Design Table
        Dim dtbItem As New DataTable
        ' A new table is made on each call, with 13 string columns of which FIELD1 to FIELD11 are
        ' filled.
        dtbItem.Clear()

        colrptF1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colrptF2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colrptF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colrptF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colrptF5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colrptF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colrptF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colrptF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colrptF9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colrptF10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colrptF11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colrptF12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        colrptF13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtbItem.Columns.Add(colrptF1)
        dtbItem.Columns.Add(colrptF2)
        dtbItem.Columns.Add(colrptF3)
        dtbItem.Columns.Add(colrptF4)
        dtbItem.Columns.Add(colrptF5)
        dtbItem.Columns.Add(colrptF6)
        dtbItem.Columns.Add(colrptF7)
        dtbItem.Columns.Add(colrptF8)
        dtbItem.Columns.Add(colrptF9)
        dtbItem.Columns.Add(colrptF10)
        dtbItem.Columns.Add(colrptF11)
        dtbItem.Columns.Add(colrptF12)
        dtbItem.Columns.Add(colrptF13)

        Try

            ' Items are cleared before the loop, so Items(i) is always the item added for row i.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()


            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                dr = ds.Tables(0).Rows(i)
                ' This local tmpSEQ hides the form field and gives the report a 1-based running
                ' number.
                tmpSEQ = (i + 1).ToString
                If Not IsDBNull(dr.Item("ROWID")) Then
                    ListView1.Items.Add(dr.Item("ROWID"))
                Else
                    ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr.Item("PID")) Then
                    ListView1.Items(i).SubItems.Add(dr.Item("PID"))
                Else
                    ListView1.Items(i).SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("HN")) Then
                    ListView1.Items(i).SubItems.Add(dr.Item("HN"))
                Else
                    ListView1.Items(i).SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("CID")) Then
                    ' A CID that fails to decode shows the error text in its cell instead of
                    ' stopping the whole list.
                    Try
                        ListView1.Items(i).SubItems.Add(ModEnCrypt.Decode(dr.Item("CID")))
                        tmpCID = ModEnCrypt.Decode(dr.Item("CID"))
                    Catch ex As Exception
                        ListView1.Items(i).SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                Else
                    ListView1.Items(i).SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("PRENAME")) Then
                    tmpPName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If

                Try
                    ListView1.Items(i).SubItems.Add(tmpPName & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")))
                    tmpPatient = tmpPName & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME"))

                Catch ex As Exception
                    ListView1.Items(i).SubItems.Add("มีข้อผิดพลาด!!!")
                    tmpPatient = ""
                End Try

                ' Every branch adds exactly two cells, birth date and age, so the later cells stay
                ' under their columns.
                If IsDBNull(dr.Item("BIRTH")) Then
                    ListView1.Items(i).SubItems.Add("ไม่มีข้อมูล")
                    ListView1.Items(i).SubItems.Add("")
                Else
                    If dr.Item("BIRTH") <> "" Then
                        Dim tmpDateBirth As String = CDbl(dr.Item("BIRTH").ToString.Substring(0, 4)) + 543 & dr.Item("BIRTH").ToString.Substring(4, 4)
                        'ตรวจสอบข้อมูลเป็น พศ และเป็นวันที่จริง

                        If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Dim Bdate As Date = DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                            Dim v_month As Integer = 0
                            Dim v_day As Integer = 0
                            Dim v_age As String = Nothing
                            If Bdate < Date.Now Then

                                Dim Age As New TimeSpan

                                Age = Date.Now.Subtract(Bdate)

                                Dim tmpDate As Date = New DateTime(CType(Age.Ticks, Long))

                                ' Whole years go into the method-level tmpAge, which feeds report
                                ' FIELD8; months and days are used only in the list text.
                                tmpAge = tmpDate.Year - 1
                                v_month = tmpDate.Month - 1

                                v_day = tmpDate.Day - 1

                                v_age = tmpAge.ToString & " ปี " & v_month.ToString & " เดือน " & v_day.ToString & " วัน "

                            Else

                                v_age = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If
                            ListView1.Items(i).SubItems.Add(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            ListView1.Items(i).SubItems.Add(v_age)

                        Else

                            ListView1.Items(i).SubItems.Add("")
                            ListView1.Items(i).SubItems.Add("")
                        End If

                    Else
                        ListView1.Items(i).SubItems.Add("ไม่มีข้อมูล")
                        ListView1.Items(i).SubItems.Add("")
                    End If

                End If

                ' A missing HOUSE means no m_home row joined and shows a fixed label. Otherwise
                ' the address is house, village number and tambon name. Example: VILLAGE "05"
                ' prints as 5 via CInt and "0", and CHANGWAT "10", AMPUR "01", TAMBON "02" are
                ' joined into "100102" for the tambon lookup.
                If IsDBNull(dr.Item("HOUSE")) Then
                    ListView1.Items(i).SubItems.Add("นอกเขตรับผิดชอบฯ")
                    tmpHNO = "นอกเขตรับผิดชอบฯ"
                Else
                    ListView1.Items(i).SubItems.Add(dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(CStr(dr.Item("CHANGWAT") & dr.Item("AMPUR") & dr.Item("TAMBON"))))
                    tmpHNO = dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(CStr(dr.Item("CHANGWAT") & dr.Item("AMPUR") & dr.Item("TAMBON")))
                End If


                If Not IsDBNull(dr.Item("DDEATH")) Then

                    If dr.Item("DDEATH") <> "" Then
                        ' DDEATH gets the same yyyyMMdd plus 543 change as BIRTH before parsing; a
                        ' date rejected by CheckDate shows the bad-date text and leaves the report
                        ' date empty.
                        Dim tmpDEATH As String = CDbl(dr.Item("DDEATH").ToString.Substring(0, 4)) + 543 & dr.Item("DDEATH").ToString.Substring(4, 4)
                        'ตรวจสอบข้อมูลเป็น พศ และเป็นวันที่จริง
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            ListView1.Items(i).SubItems.Add(DateTime.ParseExact(tmpDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            tmpDateDead = DateTime.ParseExact(tmpDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Else
                            ListView1.Items(i).SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            tmpDateDead = ""
                        End If
                    Else
                        ListView1.Items(i).SubItems.Add("")
                        tmpDateDead = ""
                    End If

                Else
                    ListView1.Items(i).SubItems.Add("-")
                    tmpDateDead = ""
                End If

                If Not IsDBNull(dr.Item("CDEATH")) Then
                    ' The cause is the ICD-10 code from CDEATH followed by the Thai description
                    ' when vICD10TH is "1", otherwise the English one.
                    If vICD10TH = "1" Then
                        ListView1.Items(i).SubItems.Add(dr.Item("CDEATH") & " " & dr.Item("DESC_THAI"))
                        tmpDescDead = dr.Item("CDEATH") & " " & dr.Item("DESC_THAI")
                    Else
                        ListView1.Items(i).SubItems.Add(dr.Item("CDEATH") & " " & dr.Item("DESC_ENG"))
                        tmpDescDead = dr.Item("CDEATH") & " " & dr.Item("DESC_ENG")
                    End If

                Else
                    ListView1.Items(i).SubItems.Add("")
                    tmpDescDead = ""
                End If


                If Not IsDBNull(dr.Item("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is yyyyMMddHHmmss; the year gets 543 added and Substring(4, 10)
                        ' keeps MMddHHmmss. Example: "20240105143000" becomes "25670105143000"; a
                        ' parse failure leaves the cell empty.
                        ListView1.Items(i).SubItems.Add(DateTime.ParseExact(CDbl(dr.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr.Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        ListView1.Items(i).SubItems.Add("")
                    End Try
                    ' This extra empty cell fills the hidden CODE_ID column; the null branch adds
                    ' only the update cell, so that row has no CODE_ID cell.
                    ListView1.Items(i).SubItems.Add("")
                Else
                    ListView1.Items(i).SubItems.Add("")
                End If

                ' Every other row is tinted, and STATUS_AF '0' then overrides that with orange,
                ' the same status CheckError looks for.
                If ListView1.Items(i).Index Mod 2 = 0 Then
                    ListView1.Items(i).BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr.Item("STATUS_AF")) Then
                    If dr.Item("STATUS_AF") = "0" Then
                        '0 ข้อมูลยังไม่รวม
                        ListView1.Items(i).BackColor = Color.Orange
                    End If

                End If

                ' Emptied on each pass and filled once after the loop, so dsRpt ends up holding
                ' only this call's dtbItem.
                dsRpt.Tables.Clear()

                Dim dtr As DataRow
                dtr = dtbItem.NewRow

                ' The title and the service-unit name are repeated on every row; the abbreviation
                ' in vHname is written out in full for the report.
                dtr("FIELD1") = "รายชื่อผู้เสียชีวิต"
                dtr("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtr("FIELD3") = tmpSEQ
                dtr("FIELD4") = dr.Item("PID")
                dtr("FIELD5") = dr.Item("HN")
                dtr("FIELD6") = tmpCID
                dtr("FIELD7") = tmpPatient
                dtr("FIELD8") = tmpAge.ToString
                dtr("FIELD9") = tmpHNO
                dtr("FIELD10") = tmpDateDead
                dtr("FIELD11") = tmpDescDead
                dtbItem.Rows.Add(dtr)

            Next

            ' Added only after all rows, so the report sees the complete table.
            dsRpt.Tables.Add(dtbItem)

            ListView1.EndUpdate()

        Catch ex As Exception
            ' The message adds the PID of the row being processed when the error happened.
            MessageBox.Show(ex.Message & dr.Item("PID"), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' RadioButton1 lists all non-deleted death records; otherwise only those with DDEATH inside
    ''' the DateTimePicker range, newest first. cmdEdit is turned off until a row is picked again.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        cmdEdit.Enabled = False

        Dim ds As DataSet

        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,D.HOUSE,D.VILLAGE,D.CHANGWAT,D.AMPUR,D.TAMBON", "m_death A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.CDEATH = C.CODE) LEFT JOIN m_home D ON(B.HID = D.HID)",
                                          " WHERE A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' ORDER BY DDEATH DESC ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                Label2.Text = "จำนวน 0 รายการ"
            End If
        Else
            ' DDEATH is compared as an unquoted yyyyMMdd number, and 543 is taken off the picker's
            ' year to get back to the stored year. Example: a picker year of 2567 on 15 Jan gives
            ' "25670115", which becomes 20240115.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,D.HOUSE,D.VILLAGE,D.CHANGWAT,D.AMPUR,D.TAMBON", "m_death A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.CDEATH = C.CODE) LEFT JOIN m_home D ON(B.HID = D.HID)",
                                          " WHERE A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND (DDEATH  >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DDEATH <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ORDER BY DDEATH DESC ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                Label2.Text = "จำนวน 0 รายการ"
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Switching to RadioButton1 (all records) turns off the date-range panel; RadioButton2 turns
    ''' it back on.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Panel2.Enabled = False
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Panel2.Enabled = True
    End Sub

    ''' <summary>
    ''' Lists only death records with STATUS_AF '0', the set that made CheckError show this button.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        Cursor.Current = Cursors.WaitCursor
        cmdEdit.Enabled = False
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,D.HOUSE,D.VILLAGE,D.CHANGWAT,D.AMPUR,D.TAMBON", "m_death A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.CDEATH = C.CODE) LEFT JOIN m_home D ON(B.HID = D.HID)",
                                          " WHERE A.STATUS_AF = '0' AND  B.STATUS_AF <> '8' ORDER BY DDEATH DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists persons whose tmp_nhso_check row has STATUS '003', TYPEAREA other than '4', and either
    ''' DISCHARGE '9' or no m_death row. The WHERE on B.STATUS drops persons with no tmp_nhso_check
    ''' match despite the LEFT JOIN; rows with no death record show '-' and empty cells for the
    ''' death date and cause.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        Cursor.Current = Cursors.WaitCursor
        cmdEdit.Enabled = False
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,E.HOUSE,E.VILLAGE,E.CHANGWAT,E.AMPUR,E.TAMBON", " m_person A LEFT JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) LEFT JOIN m_death C ON(A.PID = C.PID) LEFT JOIN l_icd10 D ON(C.CDEATH = D.CODE) LEFT JOIN m_home E ON(A.HID = E.HID) ",
                                         " WHERE B.STATUS = '003' AND TYPEAREA <> '4' AND (A.DISCHARGE = '9' OR C.PID IS NULL) AND A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes ROWID into pROWID and PID into txtPID from the selection, where the last selected item
    ''' wins. With nothing selected, txtPID keeps its text and the current person is looked up
    ''' again.
    ''' </summary>
    Private Sub ListView1Action()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1 Step 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            pROWID = item.SubItems(0).Text
            txtPID.Text = item.SubItems(1).Text
        Next

        pPID = txtPID.Text
        If pPID <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ClearData()
            End If
        Else

        End If
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Passes the loaded PID to frmDeathEdit through pPID. If pPID is still set after the dialog
    ''' closes, the person is reloaded to show the changes; then pPID is cleared so later dialogs do
    ''' not see this person.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            pPID = txtPID.Text
            Dim frmEdit As New frmDeathEdit
            frmEdit.ShowDialog()


            If pPID <> "" Then
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClearData()
                    Exit Sub
                End If
            End If
            pPID = ""
        End If

    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd for the loaded PID through pPID; this form is not reloaded when that
    ''' dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            pPID = txtPID.Text
            Dim Person As New frmPersonAdd
            Person.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' After frmSearchPersonFromHome closes, whatever PID txtPID holds is looked up with the usual
    ''' one-match rule.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim HFrm As New frmSearchPersonFromHome
        HFrm.ShowDialog()

        If txtPID.Text <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then

                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Counts death records with STATUS_AF '1' whose person has DISCHARGE '9' or an empty
    ''' DDISCHARGE. On Yes, it sets DISCHARGE '1' and copies DDEATH into DDISCHARGE; the update's
    ''' condition is only the join, so it covers every m_person row that has a m_death row, not just
    ''' the ones counted.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_death A JOIN m_person B ON(A.PID = B.PID)", " WHERE (B.DISCHARGE = '9' OR IFNULL(DDISCHARGE,'') = '') AND A.STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If MessageBox.Show("มีข้อมูลบุคคลที่เสีบชีวิตแล้ว (มีในแฟ้ม DEATH) แต่ยังไม่ปรับปรุงในแฟ้มบุคคล (PERSON) จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " ราย คุณต้องการปรับปรุงหรือไม่ กด Yes หากต้องการปรับปรุง กด No หากไม่ต้องการปรับปรุง", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_death B ON(A.PID = B.PID) ", "DISCHARGE = '1',DDISCHARGE = DDEATH", " A.PID = B.PID ")
                MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อนแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("ไม่มีข้อมูลที่ต้องปรับปรุง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Counts death records with STATUS_AF '1' whose chronic rows have TYPEDISCH '03' or an empty
    ''' DATE_DISCH. On Yes, each joined m_chronic row gets TYPEDISCH '02', DATE_DISCH from DDEATH
    ''' and STATUS_AF '2'; the update is scoped by the join alone.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_death A JOIN m_chronic B ON(A.PID = B.PID)", " WHERE (B.TYPEDISCH = '03' OR IFNULL(DATE_DISCH,'') = '') AND A.STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If MessageBox.Show("มีข้อมูลบุคคลที่เสีบชีวิตแล้ว (มีในแฟ้ม DEATH) แต่ยังไม่ปรับปรุงในแฟ้มบุคคลโรคเรื้อรัง (CHRONIC) จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ คุณต้องการปรับปรุงหรือไม่ กด Yes หากต้องการปรับปรุง กด No หากไม่ต้องการปรับปรุง", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = vbYes Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", "TYPEDISCH = '02',DATE_DISCH = DDEATH,A.STATUS_AF = '2'", " A.PID = B.PID ")
                MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อนแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("ไม่มีข้อมูลที่ต้องปรับปรุง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Selects the clicked row as a click does, opens frmDeathEdit, reloads the person if pPID is
    ''' still set afterwards, and then clears pPID.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ListView1Action()

        Dim frmEdit As New frmDeathEdit
        frmEdit.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ClearData()
                Exit Sub
            End If
        End If
        pPID = ""
    End Sub

    ''' <summary>
    ''' Shows rptDeathName.rdlc from the Reports folder beside the program, fed with the table from
    ''' the last DisplayData call; before any list has been shown, dsRpt has no table and Tables(0)
    ''' throws.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frmView As New frmReportView

        Dim rp As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDeathName.rdlc"

        frmView.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must equal the dataset name defined inside the rdlc, or the report finds no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F" 'กำหนดชื่อ BDS ให้ตรงกัน
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the viewer is set up but not shown; any other value shows it
        ' modally.
        If ClsLicense.strForTest = "1" Then
        Else
            frmView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Lists persons with tmp_nhso_check STATUS '003', DISCHARGE '9' and TYPEAREA '4'; the inner
    ''' join drops persons with no tmp_nhso_check row.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor
        cmdEdit.Enabled = False
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,E.HOUSE,E.VILLAGE,E.CHANGWAT,E.AMPUR,E.TAMBON", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) LEFT JOIN m_death C ON(A.PID = C.PID) LEFT JOIN l_icd10 D ON(C.CDEATH = D.CODE) LEFT JOIN m_home E ON(A.HID = E.HID) ",
                                         " WHERE B.STATUS = '003' AND A.DISCHARGE = '9' AND TYPEAREA = '4' AND A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Opens frmDeathOther modally; nothing on this form is refreshed when it closes.
        Dim frm As New frmDeathOther
        frm.ShowDialog()
    End Sub
End Class
