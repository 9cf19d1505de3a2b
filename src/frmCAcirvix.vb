''' <summary>
''' Maintains a person's cervical cancer screening records, stored in the n_ca_cirvix table, from a
''' Windows form. A person is found by PID, HN, CID, name or home search. Each of these ends with
''' tmpCID set and then SearchData, which fills the person fields, the photo and the record list.
''' Clicking a list row loads it into the edit fields through ListView1Action, and cmdAdd, cmdSave
''' and cmdDel insert, update or soft-delete rows (setting STATUS_AF to '8'). Stored dates carry a
''' year 543 lower than the dates typed or shown, so every read adds 543 and every write subtracts
''' it. Two bulk actions rebuild records: Button2 does it from this unit's OPD diagnoses, and
''' cmdOnline does it from a remote database. Shared globals such as pPID, vName and vTmpHcode carry
''' values to and from the dialog forms.
''' </summary>
Public Class frmCAcirvix
    ''' <summary>
    ''' F12 resets the form: it clears both field groups and the record list, then puts focus back
    ''' on the search box chosen by the vPSEARCH setting ("1" PID, "2" HN, "3" CID, "4" name). Any
    ''' other value leaves focus where it is.
    ''' </summary>
    Private Sub frmCAcirvix_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Call ClearData()
                Call ClearData2()
                ListView1.Items.Clear()
                If vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf vPSEARCH = "4" Then
                    txtName.Select()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Holds the CID used by SearchData's m_person lookup. Before a search it is the encoded value
    ''' read from the database. After a successful search it is replaced by the decoded text shown
    ''' in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' ROWID of the list row last clicked. cmdSave and cmdDel use it as the target of their UPDATE.
    ''' </summary>
    Dim tmpRowID As String = ""
    ''' <summary>
    ''' Raw stored DATE_SERV of the clicked row, in yyyyMMdd form with the lower year. cmdSave
    ''' compares the edited date against it so that it only runs the duplicate check when the date
    ''' really changed.
    ''' </summary>
    Dim tmpDATE_SERV As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID. While it is True, txtCID_Leave skips its own lookup, so
    ''' the same CID is not searched twice.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person, "1" or "2". ShowImage uses it to choose the default picture
    ''' when no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Comma-separated diagnosis codes read at form load from the PP_TYPE '02' report config.
    ''' Button2 expands this list into an SQL IN list.
    ''' </summary>
    Dim tmpDiagCODE As String = ""

    ''' <summary>
    ''' Doubles single quotes and backslashes so that a value can sit inside a single-quoted SQL
    ''' literal. Nothing becomes "". Example: O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmCAcirvix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Nothing can be added, saved or deleted until a person is loaded. SearchData enables
        ' cmdAdd, and ListView1Action enables save and delete.
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' The zero-width columns hold raw values (ROWID, DATE_SERV, HOSP_SERV, RESULT) next to
        ' their formatted copies. ListView1Action reads sub-items 0, 1, 3 and 6 back from them, so
        ' the column order must stay in step with DisplayData.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("HOSP_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ตรวจ", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' Takes the first 14 characters of the server time as yyyyMMddHHmmss and shows only the
        ' date part as dd/MM/yyyy. The year is left as the server returns it, with no offset
        ' applied.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' The diagnosis list is read once, at load. Changes made through Button1's config dialog
        ' reach Button2 only after the form is opened again.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_pp_report_config", " WHERE PP_TYPE = '02'")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpDiagCODE = CType(ds.Tables(0).Rows(0)("DX_CODE"), String)
        End If
    End Sub

    ''' <summary>
    ''' Enter with a PID runs a lookup in active m_person rows, meaning any STATUS_AF other than
    ''' '8'. Exactly one match loads the person. Several matches, or none, show a message instead.
    ''' An empty box passes focus on to HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' The person row's CID column is passed on as is, so SearchData queries by the
                    ' value exactly as stored.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Works the same way as the PID search but matches on HN. An empty box moves focus to the CID
    ''' field.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Mask characters "_" and spaces are stripped first. The remaining digits are passed through
    ''' ModEnCrypt.Encode before matching, because m_person.CID is compared in its encoded form.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' A mask with no digits in it counts as empty, and focus moves on to the name
                ' search.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' When no person has this CID, the user may open frmPersonAdd to create
                        ' one. The identity fields are cleared first and tmpAdd is set before the
                        ' dialog opens.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim Ftmp As String = ""
                            Ftmp = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            Dim FrmPer As New frmPersonAdd
                            FrmPer.ShowDialog()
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
    ''' Runs the same CID lookup when focus leaves the box without Enter having been pressed. Once
    ''' tmpEnter is True, this handler does nothing.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    Call SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim Ftmp As String = ""
                        Ftmp = txtCID.Text
                        Call ClearData()
                        tmpAdd = True

                        Dim FrmPer As New frmPersonAdd
                        FrmPer.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A name search runs only while PID and CID are empty and SearchForm is "". The text goes to
    ''' frmNameSearch through the global vName, and the dialog hands back the chosen person in pPID.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim Fname As New frmNameSearch
                        Fname.ShowDialog()
                        ' vName is cleared straight after the dialog closes, so that later
                        ' searches do not reuse it.
                        vName = ""
                        ' An empty pPID means the dialog closed without a selection, and nothing
                        ' is loaded.
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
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
    ''' Works like the first-name search, but sends both vLname and vName to frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim FLname As New frmNameSearch
                        FLname.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared after a surname lookup, even when the lookup loaded a
                        ' person. SearchData sets pPID itself whenever a person is found.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads one person by tmpCID and fills the identity fields, age and photo. It then lists that
    ''' person's screening rows and resets the service date to today. If no active row matches, the
    ''' fields stay cleared.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Call ClearData2()
        Dim Fsql As String = ""
        Dim dsPerson As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If dsPerson.Tables(0).Rows.Count > 0 Then
            txtPID.Text = CType(dsPerson.Tables(0).Rows(0)("PID").ToString, String)
            ' pPID and hHID are shared globals. Other forms opened from here, such as frmPersonAdd
            ' in cmdDetail, can read the current person's PID and HID.
            pPID = txtPID.Text
            hHID = CType(dsPerson.Tables(0).Rows(0)("HID").ToString, String)
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = CType(dsPerson.Tables(0).Rows(0)("HN").ToString, String)
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME are stored encoded and are decoded for display. tmpCID
                ' switches to the decoded CID here.
                txtCID.Text = ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            ' The PRENAME code is turned into its text through SELECT_NAME_PRENAME and put in
            ' front of the decoded first name. With no PRENAME, the name appears without a prefix.
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("PRENAME")) Then
                Fsql = CType(dsPerson.Tables(0).Rows(0)("PRENAME").ToString, String)
                Fsql = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Fsql)
            Else
                Fsql = Nothing
            End If

            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = Fsql & ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            ' SEX "1" shows male text and "2" shows female text. The text matters: cmdAdd and
            ' cmdSave accept a record only when txtSex holds the female text. Any other code
            ' leaves the previous text in place.
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsPerson.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            Dim strDateH As String
            Dim dif As TimeSpan
            Dim AppAge As New Date
            Dim Age_y As Integer = 0
            Dim Age_m As Integer = 0
            Dim Age_d As Integer = 0
            Dim Age_str As String = Nothing
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("BIRTH")) And dsPerson.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is stored as yyyyMMdd. Adding 543 to its year gives the display form, so
                ' "19900315" becomes "25330315". That string is then parsed with the current
                ' culture, whose calendar decides how the year is read.
                strDateH = CDbl(dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                If ModEnCrypt.CheckDate(DateTime.ParseExact(strDateH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = DateTime.ParseExact(strDateH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    AppAge = DateTime.ParseExact(strDateH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    Age_y = 0
                    Age_m = 0
                    Age_d = 0
                    Age_str = Nothing

                    ' Only a birth date in the past gives an age. A future date, or one that fails
                    ' CheckDate, shows the invalid-birth-date text instead.
                    If AppAge < Date.Now Then
                        dif = Date.Now - AppAge
                        ' The elapsed ticks are turned into a DateTime counted from 1 January of
                        ' year 1, and 1 is taken off each part. For 400 elapsed days this gives
                        ' 0002-02-05, so the age is 1 year, 1 month and 4 days, measured on that
                        ' first calendar.
                        Dim AgeD As New DateTime(dif.Ticks)
                        Age_y = AgeD.Year - 1
                        Age_m = AgeD.Month - 1
                        Age_d = AgeD.Day - 1
                        txtAGE.Text = Age_y.ToString & " ปี " & Age_m.ToString & " เดือน " & Age_d.ToString & " วัน "
                        tmpAge = Age_y.ToString
                        tmpAgeM = Age_m.ToString
                        tmpAgeD = Age_d.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' With vImage "0", pictures come from files under PicPer. The lookup tries PID.png,
            ' PID.jpg, CID.png and CID.jpg in that order, then falls back to man.png or woman.png
            ' by SEX. Any other setting reads the image from the database through ShowImage.
            If vImage = "0" Then
                If IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf dsPerson.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
            Else
                Call ShowImage()
            End If

            ' A person is now loaded, so adding is allowed. ShowData sets cmdAdd again along with
            ' the save and delete states.
            cmdAdd.Enabled = True
            Call ShowData()

            ' The service date is reset to today after each search, and focus moves there as the
            ' first field of a new record.
            txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtDATE_SERV.Select()
        End If
    End Sub

    ''' <summary>
    ''' Reads the IMG blob from m_image_person by the decoded CID and shows it. Bytes that cannot be
    ''' read as an image are ignored silently. With no row, the sex-based default picture is shown.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If dsP.Tables(0).Rows.Count > 0 Then
            Dim MyImage As Image
            Dim my_image_in_bytes() As Byte
            Dim chk_data_image As IO.MemoryStream
            Try
                ' The column value is cast straight to a byte array. A NULL or non-binary value
                ' throws here and falls into the empty Catch.
                my_image_in_bytes = CType(dsP.Tables(0).Rows(0)("IMG"), Byte())
                chk_data_image = New IO.MemoryStream(my_image_in_bytes)
                MyImage = Image.FromStream(chk_data_image)
                PictureBox1.Image = MyImage
                chk_data_image.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only the identity fields. The record entry fields are cleared by ClearData2, and the
    ''' two are called together when the whole form resets.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtSex.Text = ""
    End Sub
    ''' <summary>
    ''' Clears the record entry fields: result code, radio buttons, service place and its name
    ''' label. The date box is left alone.
    ''' </summary>
    Private Sub ClearData2()
        txtRESULT.Text = ""
        optResult1.Checked = False
        optResult2.Checked = False
        txtVACCINEPLACE.Text = ""
        lblVACCINEPLACE.Text = ""
    End Sub
    ''' <summary>
    ''' Lists the current person's active screening rows, newest DATE_SERV first. Save and delete
    ''' stay off until a row is clicked. The count uses the "#,##0" format, so 1234 rows shows as
    ''' 1,234.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_ca_cirvix", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False

        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Builds one list item per DataRow in the column order set in Load. Any exception stops the
    ''' fill and shows the message with caption Error002.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim subitm As String() = Nothing
        Try
            Dim strDate As String = ""
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim thisRow As DataRow = ds.Tables(0).Rows(k)
                Dim itm As ListViewItem = ListView1.Items.Add(thisRow("ROWID"))

                If thisRow("DATE_SERV") <> "" Then
                    itm.SubItems.Add(thisRow("DATE_SERV"))
                    ' The hidden column keeps the raw DATE_SERV. The visible column adds 543 to
                    ' the year and formats the result, so "20240115" is shown as the date read
                    ' from "25670115".
                    itm.SubItems.Add(DateTime.ParseExact(CDbl(thisRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & thisRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    itm = ListView1.Items.Add("")
                    itm.SubItems.Add("")
                End If

                If Not IsDBNull(thisRow("HOSP_SERV")) Then
                    itm.SubItems.Add(thisRow("HOSP_SERV"))
                    itm.SubItems.Add(thisRow("HOSP_SERV") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(thisRow("HOSP_SERV")))
                Else
                    itm.SubItems.Add("")
                    itm.SubItems.Add("")
                End If

                ' RESULT "1" shows the normal text and "2" the abnormal text. Any other value
                ' shows blank. The raw code always goes into the hidden column 6 for
                ' ListView1Action.
                If Not IsDBNull(thisRow("RESULT")) Then
                    Select Case thisRow("RESULT")
                        Case "1"
                            itm.SubItems.Add("ปกติ")
                        Case "2"
                            itm.SubItems.Add("ผิดปกติ")
                        Case Else
                            itm.SubItems.Add("")
                    End Select
                    itm.SubItems.Add(thisRow("RESULT"))
                Else
                    itm.SubItems.Add("")
                    itm.SubItems.Add("")
                End If

                If Not IsDBNull(thisRow("D_UPDATE")) Then
                    If thisRow("D_UPDATE") <> "" Then
                        ' D_UPDATE holds yyyyMMddHHmmss. Its date part is checked with CheckDate
                        ' before the full 14 characters are parsed with the +543 year. Invalid
                        ' dates show blank instead of throwing.
                        Dim strDateH = DateTime.ParseExact(CDbl(thisRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & thisRow("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        If ModEnCrypt.CheckDate(strDateH.ToString("dd/MM/yyyy")) = False Then
                            itm.SubItems.Add("")
                        Else
                            itm.SubItems.Add(DateTime.ParseExact(CDbl(thisRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & thisRow("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If

                    Else
                        itm.SubItems.Add("")
                    End If
                Else
                    itm.SubItems.Add("")
                End If

                ' Even-indexed rows get a light stripe. The STATUS_AF check comes after it, so
                ' orange wins for rows with status "0".
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

                If thisRow("STATUS_AF") = "0" Then
                    itm.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared report key to "02", the same PP_TYPE that Load reads into tmpDiagCODE, and
    ''' then opens the config dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        rPPreport = "02"
        Dim config As New frmConfigReportPP
        config.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds screening rows from this unit's own OPD diagnoses. For each matching female
    ''' resident with a village, it inserts a row with HOSP_SERV set to vHcode and an empty RESULT,
    ''' unless that PID and date already exist.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        ' Turncate_table is called on n_ca_cirvix before the rebuild starts.
        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_ca_cirvix")
        ' The diagnosis list becomes an IN list by replacing commas: "A,B" becomes IN('A','B').
        ' Persons must have SEX '2', TYPEAREA 1, 3 or 5, and DISCHARGE '9'. Diagnosis rows with
        ' status '8' or '0' are left out.
        Dim dsDX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,DATE_SERV,B.D_UPDATE", "m_person A JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' AND DIAGCODE IN('" & SqlText(tmpDiagCODE).Replace(",", "','") & "')  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        ' Takes 543 off the year of the server time, giving the stored form of D_UPDATE. For
        ' example, "25670115103000" becomes "20240115103000".
        Dim tmpDatetimeNow As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        If dsDX.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To dsDX.Tables(0).Rows.Count - 1
                ' CID2 actually holds the PID column. It is used as the PID in both the existence
                ' check and the insert.
                Dim CID2 As String = CType(dsDX.Tables(0).Rows(j)("PID"), String)
                Dim DATE_SERV As String = CType(dsDX.Tables(0).Rows(j)("DATE_SERV"), String)
                ' Skips pairs already present in any status, so the query's group rows cannot
                ' produce duplicates for the same person and date.
                Dim dsCF As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,DATE_SERV", "n_ca_cirvix ", "WHERE PID = '" & SqlText(CID2) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "'")
                If dsCF.Tables(0).Rows.Count = 0 Then
                    ' Rows inserted here carry this unit's own code as HOSP_SERV. ListView1Action
                    ' therefore keeps save and delete disabled for them, and cmdAdd refuses that
                    ' code.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(CID2) & "','" & SqlText(DATE_SERV) & "','" & vHcode & "', '' ,'" & tmpDatetimeNow & "','" & vUSERID & "','2'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลการตรวจมะเร็งปากมดลูกจากการให้บริการเองเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Enter checks the date with CheckDate. It then takes 543 off the year and uses CheckDateToday
    ''' to reject future dates, clearing the box and turning it pink on either failure. A valid or
    ''' empty date moves focus to the service place.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        ' The typed date is in display form. AddYears(-543) gives the stored form
                        ' before it is compared against today.
                        Dim strDateH = CDate(txtDATE_SERV.Text)
                        Dim strDateH2 = strDateH.AddYears(-543)
                        If ModEnCrypt.CheckDateToday(strDateH2.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If
                txtVACCINEPLACE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two checks when focus leaves the box. Unlike the Enter handler, it does not
    ''' force focus back after a failure.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                Dim strDateH = CDate(txtDATE_SERV.Text)
                Dim strDateH2 = strDateH.AddYears(-543)
                If ModEnCrypt.CheckDateToday(strDateH2.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                Else

                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The picker stays hidden until this button is pressed. Its value handlers below write
    ''' dd/MM/yyyy text into txtDATE_SERV.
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

    ''' <summary>
    ''' Leaving the picker writes its value once more and jumps to the result field.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtRESULT.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter validates the service place with CheckHOSP. An empty box is accepted. A valid or empty
    ''' code turns the box yellow, looks up the place name and moves on to the result field.
    ''' </summary>
    Private Sub txtVACCINEPLACE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVACCINEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtVACCINEPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtVACCINEPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINEPLACE.BackColor = Color.LightPink
                    txtVACCINEPLACE.Select()
                    txtVACCINEPLACE.SelectAll()
                Else
                    txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
                    txtRESULT.Select()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same place check when focus leaves the box, and refocuses the box after an invalid
    ''' code.
    ''' </summary>
    Private Sub txtVACCINEPLACE_Leave(sender As Object, e As EventArgs) Handles txtVACCINEPLACE.Leave
        If txtVACCINEPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtVACCINEPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.BackColor = Color.LightPink
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Only "1" or "2" is accepted as a result, and the matching radio button is checked. Any other
    ''' non-empty text shows an error and keeps focus in the box.
    ''' </summary>
    Private Sub txtRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRESULT.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtRESULT.Text.Replace("_", "") <> "" Then
                If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                    Select Case txtRESULT.Text
                        Case "1"
                            optResult1.Checked = True
                        Case "2"
                            optResult2.Checked = True
                    End Select
                Else
                    MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRESULT.Select()
                End If
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Runs the same result check when focus leaves the box.
    ''' </summary>
    Private Sub txtRESULT_Leave(sender As Object, e As EventArgs) Handles txtRESULT.Leave
        If txtRESULT.Text.Replace("_", "") <> "" Then
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Select Case txtRESULT.Text
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' The radio buttons write the result code back, so the text box and the buttons agree.
    ''' </summary>
    Private Sub optResult1_Click(sender As Object, e As EventArgs) Handles optResult1.Click
        If optResult1.Checked = True Then
            txtRESULT.Text = "1"
        End If
    End Sub

    Private Sub optResult2_Click(sender As Object, e As EventArgs) Handles optResult2.Click
        If optResult2.Checked = True Then
            txtRESULT.Text = "2"
        End If
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' Copies the clicked row's hidden raw values into the edit fields and remembers its ROWID and
    ''' stored date for cmdSave and cmdDel. With several rows selected, the last one wins.
    ''' </summary>
    Private Sub ListView1Action()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim li1 As ListViewItem = ListView1.SelectedItems(i)
            ' Hidden column 1 holds yyyyMMdd with the lower year. Adding 543 gives the display
            ' form, which is shown as dd/MM/yyyy.
            txtDATE_SERV.Text = DateTime.ParseExact(CDbl(li1.SubItems(1).Text.Substring(0, 4)) + 543 & li1.SubItems(1).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            tmpRowID = li1.SubItems(0).Text
            txtRESULT.Text = li1.SubItems(6).Text
            tmpDATE_SERV = li1.SubItems(1).Text

            txtVACCINEPLACE.Text = li1.SubItems(3).Text
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)

        Next
        If txtRESULT.Text = "1" Then
            optResult1.Checked = True
        ElseIf txtRESULT.Text = "2" Then
            optResult2.Checked = True
        End If
        ' Rows whose service place is this unit's own code cannot be saved or deleted from here.
        ' Rows from other places can be.
        If txtVACCINEPLACE.Text = vHcode Then
            cmdSave.Enabled = False
            cmdDel.Enabled = False
        Else
            cmdSave.Enabled = True
            cmdDel.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A new record needs four things: a female person, a service date, and a service place that is
    ''' non-empty and not this unit's own code. The checks run in that order, and each returns early
    ''' with a message.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        If txtSex.Text <> "หญิง" Then
            MessageBox.Show("ไม่ใช่เพศหญิงไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If


        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = vHcode Then
            MessageBox.Show("ให้บริการเองไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกสถานหน่วยบริการที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        ' The display date is turned into the stored yyyyMMdd form by taking 543 off the year. For
        ' example, "15/01/2567" becomes "20240115" when the current culture prints back the year
        ' it parsed.
        Dim strDateH = CDate(txtDATE_SERV.Text)
        Dim tmpDate = strDateH.ToString("yyyyMMdd")
        tmpDate = CDbl(tmpDate.ToString.Substring(0, 4)) - 543 & tmpDate.ToString.Substring(4, 4)

        Dim Fresult = txtRESULT.Text.Replace("_", "")
        Dim Fplace = txtVACCINEPLACE.Text.Replace("_", "")
        Dim tmpDatetimeNow As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Only one active row per PID and service date is allowed. An existing one blocks the
        ' insert.
        Dim dsCA As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_ca_cirvix", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & tmpDate & "' AND STATUS_AF <> '8'")
        If dsCA.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ' New rows always get STATUS_AF '2', the unit's code as HOSPCODE, and the current user
            ' as USER_REC.
            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & tmpDate & "','" & SqlText(Fplace) & "','" & SqlText(Fresult) & "','" & tmpDatetimeNow & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            Call ClearData2()
            Call ShowData()
        End If

    End Sub
    ''' <summary>
    ''' Applies the same checks as cmdAdd, then updates the clicked row by tmpRowID. The date,
    ''' result, place, update time and user are rewritten, and STATUS_AF is left as it was.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If txtSex.Text <> "หญิง" Then
            MessageBox.Show("ไม่ใช่เพศหญิงไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = vHcode Then
            MessageBox.Show("ให้บริการเองไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกสถานหน่วยบริการที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If


        Dim strDateH = CDate(txtDATE_SERV.Text)
        Dim tmpDate = strDateH.ToString("yyyyMMdd")
        tmpDate = CDbl(tmpDate.ToString.Substring(0, 4)) - 543 & tmpDate.ToString.Substring(4, 4)

        Dim Fresult = txtRESULT.Text.Replace("_", "")
        Dim Fplace = txtVACCINEPLACE.Text.Replace("_", "")
        Dim tmpDatetimeNow As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The duplicate check runs only when the date was changed, so saving a row at its own date
        ' does not match itself.
        If tmpDate <> tmpDATE_SERV Then
            Dim dsCA As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_ca_cirvix", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & tmpDate & "' AND STATUS_AF <> '8'")
            If dsCA.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix", "DATE_SERV = '" & tmpDate & "',RESULT = '" & SqlText(Fresult) & "',HOSP_SERV = '" & SqlText(Fplace) & "',D_UPDATE = '" & tmpDatetimeNow & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpRowID) & "'")

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Deletion is soft: after confirmation, the row's STATUS_AF is set to '8', and every query in
    ''' this form skips that status. The update time and user are stamped on the row.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim tmpDatetimeNow As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix", " STATUS_AF = '8', D_UPDATE = '" & tmpDatetimeNow & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpRowID) & "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        ' The date box is reset to today, formatted as in Load, so the next entry starts from a
        ' clean date.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Call ShowData()
    End Sub


    ''' <summary>
    ''' frmHospSearch returns the chosen code through the global vTmpHcode. It is cleared right
    ''' after being copied, so a later dialog cannot return an old value.
    ''' </summary>
    Private Sub cmdHospDeath_Click(sender As Object, e As EventArgs) Handles cmdHospDeath.Click
        Dim Fsearch As New frmHospSearch
        Fsearch.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome returns the chosen person in pPID. That PID is then loaded the same
    ''' way as a PID search.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim FHomeSearch As New frmSearchPersonFromHome
        FHomeSearch.ShowDialog()
        If pPID <> "" Then
            Dim dsPerson As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If dsPerson.Tables(0).Rows.Count = 1 Then
                tmpCID = dsPerson.Tables(0).Rows(0)("CID").ToString
                Call SearchData()
            ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pPID = ""
                Exit Sub
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' frmPersonAdd is opened for the current person by passing the PID through pPID. pPID is
    ''' cleared once the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            pPID = txtPID.Text
            Dim FrmPer As New frmPersonAdd
            FrmPer.ShowDialog()
            pPID = ""
        End If
    End Sub

    ''' <summary>
    ''' Connects to a second database whose settings come from l_config_mypcu_pro row '01'. It
    ''' fetches diagnoses with code Z014 recorded at other units for persons registered here, stages
    ''' them in my_pap, and counts those not yet in n_ca_cirvix. If the config row is missing, the
    ''' method ends with no message.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim vHOST As String = ""
        Dim vUSERNAME As String = ""
        Dim vPASSWORD As String = ""
        Dim vPORT As String = ""
        Dim vDATABASENAME As String = ""

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            vHOST = ds.Tables(0).Rows(0).Item("HOST")
            vUSERNAME = ds.Tables(0).Rows(0).Item("USERNAME")
            vPASSWORD = ds.Tables(0).Rows(0).Item("PASSWORD")
            vPORT = ds.Tables(0).Rows(0).Item("PORT")
            vDATABASENAME = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ' The ClsDataAccess3 connection settings are assigned before the ClsBusiness3 query
            ' below runs.
            ClsDataAccess3.G_DBIPServer3 = vHOST
            ClsDataAccess3.G_DBPortServer3 = vPORT
            ClsDataAccess3.G_DBUserName3 = vUSERNAME
            ClsDataAccess3.G_DBPassword3 = vPASSWORD
            ClsDataAccess3.G_DBName3 = vDATABASENAME
            ' Matches only residents with TYPEAREA 1, 3 or 5 and DISCHARGE '9' under this unit's
            ' HOSPCODE. Rows whose HOSPCODE equals vHcode are left out.
            Dim ds2 As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("B.CID,DATE_SERV,DIAGCODE,A.HOSPCODE", " m_diagnosis_opd A JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND DIAGCODE = 'Z014' AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' )  AND DISCHARGE = '9') ")
            If ds2.Tables(0).Rows.Count > 0 Then
                ' Turncate_table runs on my_pap only when remote rows came back, and each row is
                ' then inserted with its CID, date and unit code.
                Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_pap")
                For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_pap (CID,DATE_SERV,HOSPCODE)", "'" & SqlText(ds2.Tables(0).Rows(i).Item("CID").ToString) & "','" & SqlText(ds2.Tables(0).Rows(i).Item("DATE_SERV").ToString) & "','" & SqlText(ds2.Tables(0).Rows(i).Item("HOSPCODE").ToString) & "'")
                Next

                ' The LEFT JOIN with C.PID IS NULL keeps staged visits that have no n_ca_cirvix
                ' row with the same PID, service place and date. Only those are counted.
                Dim dsxray As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID", "my_pap A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN n_ca_cirvix C ON(B.PID = C.PID AND A.HOSPCODE = C.HOSP_SERV AND A.DATE_SERV = C.DATE_SERV ) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL  ORDER BY B.NAME ")
                If dsxray.Tables(0).Rows.Count > 0 Then

                    Cursor.Current = Cursors.Default
                    ' The count of missing visits is shown, and frmPapOther is opened to work
                    ' through them.
                    MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & dsxray.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim papOther As New frmPapOther
                    papOther.ShowDialog()
                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                Cursor.Current = Cursors.Default
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens frmPapOther directly, without fetching remote data first.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim papOther As New frmPapOther
        papOther.ShowDialog()
    End Sub
End Class
