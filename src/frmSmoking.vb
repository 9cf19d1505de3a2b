' Runs a form for looking up one person and reviewing their smoking-cessation follow-up visits.
' Every lookup path (PID, HN, CID, first or last name, home search) must narrow m_person to
' exactly one live row; it then stores that row's CID in tmpCID and calls SearchData. SearchData
' fills the identity fields, photo and address, then calls ShowData. ShowData checks for a
' registration in n_smoking and passes the n_smokingfu visits to DisplayData, which fills
' ListView1 and the single-table dsRpt that the print button binds to a local report. Shared
' values such as pPID, pROWID and sName carry the current person, the selected visit and the
' display name into the dialogs this form opens.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms

Public Class frmSmoking
    ''' <summary>
    ''' Holds the CID exactly as stored in m_person, which is the form SearchData's WHERE clause
    ''' needs; SearchData then overwrites it with the decoded number shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set to True once Enter has triggered a CID lookup, so txtCID_Leave does not run the same
    ''' lookup again when focus leaves the box.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set to True when the user agrees to add a new person after a CID lookup finds no match.
    ''' </summary>
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' tmpSex keeps the raw SEX code, and ShowImage picks the male placeholder only for "1".
    ''' tmpAge, tmpAgeM and tmpAgeD keep the years, months and days that SearchData computes.
    ''' </summary>
    Private tmpSex As String = "", tmpAge As String = "", tmpAgeM As String = "", tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' Receives the report table that DisplayData builds, and cmdPrintReport1_Click reads it as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so Name and value are set through late binding at print time. The
    ''' same instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource()

    Private Sub frmSmoking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every action button starts disabled. SearchData, ShowData and the list click enable them
        ' once a person, a registration and a selected visit are known.
        cmdEdit.Enabled = False
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdRegis.Enabled = False
        cmdPrintReport1.Enabled = False
        With ListView1
            ' The order of these 17 columns must match the order in which DisplayData adds the
            ' item text and sub-items. The zero-width columns (ROWID, raw DATE_SERV, provider
            ' code) keep raw values in each row without showing them, and ListView1Action reads
            ' ROWID back from position 0.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ครั้งที่", 60, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ติดตาม", 100, HorizontalAlignment.Center)
            .Columns.Add("ค่า CO", 60, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 80, HorizontalAlignment.Center)
            .Columns.Add("อาการอยากบุหรี่", 150, HorizontalAlignment.Left)
            .Columns.Add("ระดับควารุนแรง", 150, HorizontalAlignment.Left)
            .Columns.Add("ผลการเลิกบุหรี่", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนสูบต่อวัน", 80, HorizontalAlignment.Center)
            .Columns.Add("การรักษา", 150, HorizontalAlignment.Left)
            .Columns.Add("ยาช่วยเลิกบุหรี่", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            ' Key code 13 is Enter; any other key is ignored.
            If e.KeyCode = 13 Then
                If Not txtPID.Text = "" Then
                    ' Backslashes and single quotes are doubled inline, the same escaping that
                    ' SqlText applies.
                    Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")
                    ' Only exactly one match loads the person. Several matches show an error and
                    ' leave the form untouched, and no match clears the form.
                    If InputFile.Tables(0).Rows.Count = 1 Then
                        tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                    ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' An empty PID box passes focus to HN, so pressing Enter on empty boxes steps
                    ' through PID, then HN, then CID, then the first name.
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = 13 Then
                If Not txtHN.Text = "" Then
                    ' This is the same flow as the PID lookup, keyed on HN instead.
                    Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
                    If InputFile.Tables(0).Rows.Count = 1 Then
                        tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                    ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' An empty HN passes focus on to the CID box.
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' Marks that Enter handled this box, so the Leave handler that fires when focus
                ' moves skips its own lookup.
                tmpEnter = True
                ' Underscores and spaces are stripped first, so a box holding only those
                ' characters counts as empty and focus moves on to the first-name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The typed number goes through ModEnCrypt.Encode before the comparison,
                    ' because CID is kept in that form in m_person; SearchData decodes the same
                    ' column for display.
                    Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If InputFile.Tables(0).Rows.Count = 1 Then
                        tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                    ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person matches, the user may open frmPersonAdd. The identity
                        ' fields are cleared before the dialog opens.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes" &
                                                 " หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpCID As String = ""
                            tmpCID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frmPersonAdd = New frmPersonAdd()
                            frmPersonAdd.ShowDialog()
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
    ''' Repeats the CID lookup when focus leaves the box without Enter. It only runs for a non-empty
    ''' number and only while tmpEnter is still False.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If InputFile.Tables(0).Rows.Count = 1 Then
                    tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                    SearchData()
                ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & " หากต้องการเพิ่มกด Yes" &
                                             " หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim tmpCID As String = ""
                        tmpCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim frmPersonAdd = New frmPersonAdd()
                        frmPersonAdd.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The name search runs only when the PID and CID boxes are both empty and SearchForm is empty.
    ''' vName carries the typed first name into frmNameSearch and is cleared when the dialog closes.
    ''' A non-empty pPID afterward is taken as the person chosen there.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtPID.Text = "" Then
                    If txtPID.Text = "" Then
                        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                            If SearchForm = "" Then
                                If txtName.Text <> "" Then
                                    vName = txtName.Text
                                    Dim frmNameSearch = New frmNameSearch
                                    frmNameSearch.ShowDialog()
                                    vName = ""
                                    If Not pPID = "" Then
                                        Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                                        If InputFile.Tables(0).Rows.Count = 1 Then
                                            tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                                            SearchData()
                                        ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Else
                                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like the first-name search but passes both vName and vLname to frmNameSearch. Only
    ''' vLname is cleared when the dialog returns.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtPID.Text = "" Then
                    If txtPID.Text = "" Then
                        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                            If SearchForm = "" Then
                                If Not txtLName.Text = "" Then
                                    vLname = txtLName.Text
                                    vName = txtName.Text
                                    Dim frmNameSearch = New frmNameSearch
                                    frmNameSearch.ShowDialog()
                                    vLname = ""
                                    If Not pPID = "" Then
                                        Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                                        If InputFile.Tables(0).Rows.Count = 1 Then
                                            tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                                            SearchData()
                                        ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit Sub
                                        Else
                                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Exit Sub
                                        End If

                                    End If
                                    ' Reached after a single match or when nothing was chosen.
                                    ' After a match, SearchData has just set pPID, so it is
                                    ' emptied again here; the error branches exit earlier and
                                    ' leave pPID as the dialog set it.
                                    pPID = ""
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns Nothing into an empty string and doubles backslashes and single quotes so the value
    ''' can sit inside a quoted SQL literal. For example, O'Bri\en becomes O''Bri\\en.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SearchData()
        ' Clearing first means a failed lookup below leaves the form blank rather than showing the
        ' previous person.
        ClearData()
        ' Queries by the stored CID in tmpCID. Only the first returned row is read.
        Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        Dim PreName As String = ""
        Dim Data As String
        If InputFile.Tables(0).Rows.Count > 0 Then
            txtPID.Text = InputFile.Tables(0).Rows(0).Item("PID").ToString()
            ' pPID and hHID are shared values. SearchAddress looks up the home by hHID first and
            ' falls back to the address by pPID.
            pPID = txtPID.Text
            hHID = InputFile.Tables(0).Rows(0).Item("HID").ToString()
            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = InputFile.Tables(0).Rows(0).Item("HN").ToString()
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(CStr(InputFile.Tables(0).Rows(0).Item("CID"))).ToString
                ' From here on tmpCID holds the decoded number instead of the stored form.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("PRENAME")) Then
                PreName = InputFile.Tables(0).Rows(0).Item("PRENAME").ToString()
                ' The PRENAME code is resolved to its title text, which is prefixed directly to
                ' the first name with no space between them.
                PreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(PreName)
            Else
                PreName = Nothing
            End If
            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = PreName & ModEnCrypt.Decode(CStr(InputFile.Tables(0).Rows(0).Item("NAME"))).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(CStr(InputFile.Tables(0).Rows(0).Item("LNAME"))).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = InputFile.Tables(0).Rows(0).Item("SEX").ToString()

                ' Only SEX codes "1" and "2" are mapped to labels; any other code leaves txtSex as
                ' it was.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If

            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(InputFile.Tables(0).Rows(0).Item("BIRTH")) And InputFile.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' Takes the 8-character yyyyMMdd BIRTH value and adds 543 to the year before
                ' parsing it with the current culture. For example, "19800512" becomes
                ' 1980+543=2523, giving "25230512".
                Data = (CDbl(InputFile.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & (InputFile.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4))
                Dim tmpCheckDate As Date = DateTime.ParseExact(Data, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' ModEnCrypt.CheckDate receives the date as dd/MM/yyyy. If it rejects the date,
                ' txtAGE shows the invalid-date text instead of an age.
                If ModEnCrypt.CheckDate(tmpCheckDate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(Data, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim StartDate As DateTime = DateTime.ParseExact(Data, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim nY As Integer = 0, nM As Integer = 0, nD As Integer = 0

                    ' A birth date that is not before the current moment is reported as invalid
                    ' instead of producing a negative age.
                    If StartDate < Date.Now Then
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, and one is subtracted from each part. For example, 400 elapsed
                        ' days give 0002-02-05, which reads as 1 year, 1 month and 4 days.
                        Dim ts As TimeSpan = Date.Now - StartDate
                        Dim dtsp As New DateTime(ts.Ticks)
                        Dim xdt As DateTime = dtsp
                        nY = xdt.Year - 1
                        nM = xdt.Month - 1
                        nD = xdt.Day - 1
                        txtAGE.Text = nY.ToString & " ปี " & nM.ToString & " เดือน " & nD.ToString & " วัน "
                        tmpAge = nY.ToString
                        tmpAgeM = nM.ToString
                        tmpAgeD = nD.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                ' With no birth date, txtBIRTH is emptied; txtAGE was already emptied by
                ' ClearData.
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", the photo comes from the PicPer folder. The files are tried in
            ' this order: PID.png, PID.jpg, CID.png, CID.jpg, then a placeholder chosen by SEX.
            ' Any other vImage value reads the picture from the database through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                Else

                    If System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                    Else

                        If System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                            PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                        Else
                            If System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                            Else
                                If InputFile.Tables(0).Rows(0).Item("SEX") = "1" Then
                                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                                Else
                                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ShowImage()
            End If

            ' cmdAdd is enabled here, but ShowData runs last and disables it again when the person
            ' has no registration.
            SearchAddress()
            cmdAdd.Enabled = True
            ShowData()
        End If
    End Sub

    Private Sub ShowImage()
        ' Reads the IMG blob from m_image_person, keyed on the decoded CID that is currently in
        ' txtCID.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", _
                                        " m_image_person ", _
                                        " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim ArrayCheck() As Byte
                ' The blob is cast to a byte array and decoded with Image.FromStream. Any failure
                ' is swallowed, which leaves the previous picture in place.
                ArrayCheck = CType(ds.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim memoryStream As System.IO.MemoryStream = New System.IO.MemoryStream(ArrayCheck)
                Dim xImage As Image = Image.FromStream(memoryStream)
                PictureBox1.Image = xImage
                memoryStream.Close()
            Catch ex As Exception
            End Try
        Else
            ' When no image row exists, a placeholder is shown: "1" gets the man image and every
            ' other code gets the woman image.
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If

    End Sub

    Private Sub SearchAddress()
        Dim InputFile As DataSet
        Dim VILAGE As String = ""
        ' Reads the home by hHID. CHANGWAT, AMPUR and TAMBON are concatenated into one code that
        ' SELECT_NAME_ADDRESS resolves to a place name, and IFNULL turns a null telephone into an
        ' empty string.
        InputFile = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,HOUSE,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_home", "WHERE HID = '" & SqlText(hHID) & "'")
        If InputFile.Tables(0).Rows.Count > 0 Then
            txtTELEPHONE.Text = CStr(InputFile.Tables(0).Rows(0).Item("TELEPHONE"))
            ' The VILLAGE number is compared against 0, and village 0 adds no suffix. For example,
            ' VILLAGE "03" gives " ม.3", while "0" gives an empty suffix.
            If CStr(CInt(InputFile.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")) = 0 Then
                VILAGE = ""
            Else
                VILAGE = " ม." & CInt(InputFile.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")
            End If
            txtAddress.Text = InputFile.Tables(0).Rows(0).Item("HOUSE") & VILAGE & " " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(CStr(InputFile.Tables(0).Rows(0).Item("ADDRESS")))
        Else
            ' The fallback reads m_address by pPID and shows the telephone and mobile numbers
            ' joined by a space. This branch reads Rows(0) without checking the row count, so it
            ' expects an m_address row to exist for the person.
            InputFile = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,IFNULL(MOBILE,'') AS MOBILE,HOUSENO,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_address", " WHERE PID = '" & SqlText(pPID) & "'")
            If CStr(CInt(InputFile.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")) = 0 Then
                VILAGE = ""
            Else
                VILAGE = " ม." & CInt(InputFile.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")
            End If
            txtTELEPHONE.Text = InputFile.Tables(0).Rows(0).Item("TELEPHONE") & " " & InputFile.Tables(0).Rows(0).Item("MOBILE")
            txtAddress.Text = InputFile.Tables(0).Rows(0).Item("HOUSENO") & VILAGE & " " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(CStr(InputFile.Tables(0).Rows(0).Item("ADDRESS")))
        End If
    End Sub

    ''' <summary>
    ''' Resets the identity text boxes and disables all four action buttons. The sex label, the
    ''' picture and the visit list are not touched here.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""

        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtAddress.Text = ""
        txtTELEPHONE.Text = ""

        cmdEdit.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = False
        cmdRegis.Enabled = False
    End Sub

    Private Sub ShowData()
        ' Any live n_smoking row for the PID counts as a registration and enables Register and
        ' Add. Edit and Delete stay disabled until a visit is clicked in the list.
        Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_smoking", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")
        If InputFile.Tables(0).Rows.Count > 0 Then
            cmdRegis.Enabled = True
            cmdEdit.Enabled = False
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            ' Follow-up visits are sorted by DATE_SERV. The count uses "#,##0", so 1234 visits
            ' show as "1,234".
            Dim InputFile1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_smokingfu", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV  ")
            If InputFile1.Tables(0).Rows.Count > 0 Then
                DisplayData(InputFile1)
                Label2.Text = "จำนวน " & InputFile1.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
                cmdPrintReport1.Enabled = True
            Else
                ' With no follow-ups, the list is emptied and printing is disabled, so nothing
                ' stale can be printed.
                ListView1.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
                cmdPrintReport1.Enabled = False
            End If
        Else
            cmdRegis.Enabled = False
            cmdEdit.Enabled = False
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False

            ' With no registration, the user may open frmSmokeRegister with the person's full name
            ' in sName. ShowData runs again afterward and prompts once more if there is still no
            ' registration, repeating until a registration exists or the user answers No.
            If MessageBox.Show("ยังไม่มีการลงทะเบียน คุณต้องการลงทะเบียนรายใหม่หรือไม่" & vbNewLine & "คลิก Yes หากต้องการ " &
                                              "คลิก No หากไม่ต้องการ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                sName = txtName.Text & " " & txtLName.Text
                Dim frmSmokeRegister = New frmSmokeRegister
                frmSmokeRegister.ShowDialog()
                ShowData()
                sName = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per follow-up visit and, in the same pass, builds a 20-column
    ''' all-string table for the report. Coded fields are expanded to text once and reused for both
    ''' outputs.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim colValue1, colValue2, colValue3, colValue4, colValue5, colValue6,
        colValue7, colValue8, colValue9, colValue10,
        colValue11, colValue12, colValue13, colValue14, colValue15,
        colValue16, colValue17, colValue18, colValue19 As DataColumn
        ' Only FIELD1 and FIELD4 to FIELD15 receive values below; the remaining columns stay null.
        Dim dtTJGGrid As New DataTable
        Dim rowTJG, RowTJG1 As DataRow
        dtTJGGrid.Clear()
        colValue1 = New DataColumn("FIELD1", Type.[GetType]("System.String"))
        colValue2 = New DataColumn("FIELD2", Type.[GetType]("System.String"))
        colValue3 = New DataColumn("FIELD3", Type.[GetType]("System.String"))
        colValue4 = New DataColumn("FIELD4", Type.[GetType]("System.String"))
        colValue5 = New DataColumn("FIELD5", Type.[GetType]("System.String"))
        colValue6 = New DataColumn("FIELD6", Type.[GetType]("System.String"))
        colValue7 = New DataColumn("FIELD7", Type.[GetType]("System.String"))
        colValue8 = New DataColumn("FIELD8", Type.[GetType]("System.String"))
        colValue9 = New DataColumn("FIELD9", Type.[GetType]("System.String"))
        colValue10 = New DataColumn("FIELD10", Type.[GetType]("System.String"))
        colValue11 = New DataColumn("FIELD11", Type.[GetType]("System.String"))
        colValue12 = New DataColumn("FIELD12", Type.[GetType]("System.String"))
        colValue13 = New DataColumn("FIELD13", Type.[GetType]("System.String"))
        colValue14 = New DataColumn("FIELD14", Type.[GetType]("System.String"))
        colValue15 = New DataColumn("FIELD15", Type.[GetType]("System.String"))
        colValue16 = New DataColumn("FIELD16", Type.[GetType]("System.String"))
        colValue17 = New DataColumn("FIELD17", Type.[GetType]("System.String"))
        colValue18 = New DataColumn("FIELD18", Type.[GetType]("System.String"))
        colValue19 = New DataColumn("FIELD19", Type.[GetType]("System.String"))
        Dim colValue20 As DataColumn = New DataColumn("FIELD20", Type.[GetType]("System.String"))
        dtTJGGrid.Columns.Add(colValue1)
        dtTJGGrid.Columns.Add(colValue2)
        dtTJGGrid.Columns.Add(colValue3)
        dtTJGGrid.Columns.Add(colValue4)
        dtTJGGrid.Columns.Add(colValue5)
        dtTJGGrid.Columns.Add(colValue6)
        dtTJGGrid.Columns.Add(colValue7)
        dtTJGGrid.Columns.Add(colValue8)
        dtTJGGrid.Columns.Add(colValue9)
        dtTJGGrid.Columns.Add(colValue10)
        dtTJGGrid.Columns.Add(colValue11)
        dtTJGGrid.Columns.Add(colValue12)
        dtTJGGrid.Columns.Add(colValue13)
        dtTJGGrid.Columns.Add(colValue14)
        dtTJGGrid.Columns.Add(colValue15)
        dtTJGGrid.Columns.Add(colValue16)
        dtTJGGrid.Columns.Add(colValue17)
        dtTJGGrid.Columns.Add(colValue18)
        dtTJGGrid.Columns.Add(colValue19)
        dtTJGGrid.Columns.Add(colValue20)


        Try
            ListView1.Items.Clear()
            Dim lvItem As ListViewItem
            ' BeginUpdate suspends repainting while many rows are added, and EndUpdate after the
            ' loop redraws the list once.
            ListView1.BeginUpdate()
            For Index As Integer = 0 To ds.Tables(0).Rows.Count - 1

                rowTJG = ds.Tables(0).Rows(Index)
                ' dsRpt is emptied on each row. The new table is added only after the whole loop
                ' finishes, so after a successful run dsRpt holds exactly one table.
                dsRpt.Tables.Clear()
                RowTJG1 = dtTJGGrid.NewRow()

                ' The item text is ROWID, which ListView1Action reads back as SubItems(0).
                lvItem = ListView1.Items.Add(rowTJG("ROWID"))
                lvItem.SubItems.Add(rowTJG("TIME_FU"))

                ' An empty DATE_SERV still adds two blank sub-items so the later values stay under
                ' the right headers.
                If rowTJG("DATE_SERV") <> "" Then
                    lvItem.SubItems.Add(rowTJG("DATE_SERV"))
                    ' Uses the same +543 year shift as the birth date. For example, "20240315" is
                    ' parsed as "25670315".
                    Dim tmpDate As Date = DateTime.ParseExact((CDbl(rowTJG("DATE_SERV").ToString.Substring(0, 4)) + 543) & (rowTJG("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    lvItem.SubItems.Add(tmpDate.ToString("d MMM yyyy"))
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(rowTJG("CO")) Then
                    lvItem.SubItems.Add(rowTJG("CO"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(rowTJG("WEIGHT")) Then
                    lvItem.SubItems.Add(rowTJG("WEIGHT"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Blood pressure is shown as SBP/DBP, for example "120/80".
                lvItem.SubItems.Add(rowTJG("SBP") & "/" & rowTJG("DBP"))

                lvItem.SubItems.Add(rowTJG("PR"))

                ''FIELD10
                Dim tmp As String = ""
                ' SYMTOMP is an 8-character flag string. Each position holding "1" adds its fixed
                ' label plus a trailing space, and "0" adds nothing; for example, "10010000"
                ' yields only the first and fourth labels. A string shorter than 8 characters
                ' throws, and the catch below reports it.
                tmp = rowTJG("SYMTOMP").ToString.Substring(0, 1).Replace("1", "อยากบุหรี่ ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(1, 1).Replace("1", "หงุดหงิดฉุนเฉียว ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(2, 1).Replace("1", "นอนไม่หลับ ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(3, 1).Replace("1", "เวียนหัว ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(4, 1).Replace("1", "ท้องผูก ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(5, 1).Replace("1", "กินเก่ง ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(6, 1).Replace("1", "ซึมเศร้า ").Replace("0", "")
                tmp = tmp & rowTJG("SYMTOMP").ToString.Substring(7, 1).Replace("1", "อื่นๆ ").Replace("0", "")
                lvItem.SubItems.Add(tmp)

                '' FIELD11
                Dim tmp2 As String = ""

                ' LEVEL codes "1" to "5" map to five labels; any other value leaves an empty cell.
                Select Case rowTJG("LEVEL")
                    Case "1"
                        tmp2 = "น้อยมาก"
                    Case "2"
                        tmp2 = "น้อย"
                    Case "3"
                        tmp2 = "ปานกลาง"
                    Case "4"
                        tmp2 = "มาก"
                    Case "5"
                        tmp2 = "มากที่สุด"
                End Select
                lvItem.SubItems.Add(tmp2)

                '' FIELD12
                Dim tmp3 As String = ""

                ' STOP_SMOKE codes "1" to "3" map to labels; any other value leaves an empty cell.
                Select Case rowTJG("STOP_SMOKE")
                    Case "1"
                        tmp3 = "เลิกได้แล้ว"
                    Case "2"
                        tmp3 = "ลดลง"
                    Case "3"
                        tmp3 = "สูบเท่าเดิม"
                End Select
                lvItem.SubItems.Add(tmp3)

                lvItem.SubItems.Add(rowTJG("SMOKE_DAY"))

                '' FIELD14
                Dim tmp4 As String = ""

                ' CARE codes "1" to "4" map to labels; any other value leaves an empty cell.
                Select Case rowTJG("CARE")
                    Case "1"
                        tmp4 = "ให้คำปรึกษาแบบสั้น (< 5 นาที)"
                    Case "2"
                        tmp4 = "ให้คำปรึกษาแบบสั้น+ยาช่วยเลิกบุหรี่"
                    Case "3"
                        tmp4 = "ให้คำปรึกษา (15 - 20 นาที)"
                    Case "4"
                        tmp4 = "ให้คำปรึกษา + ยาช่วยเลิกบุหรี่"
                End Select
                lvItem.SubItems.Add(tmp4)

                ''FIELD15
                Dim tmp5 As String = ""
                ' DRUG uses the same 8-position flag layout as SYMTOMP, with one label per
                ' position.
                tmp5 = rowTJG("DRUG").ToString.Substring(0, 1).Replace("1", "หมากฝรั่งนิโคมาย ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(1, 1).Replace("1", "แผ่นแปะนิโคติน ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(2, 1).Replace("1", "Bupropion ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(3, 1).Replace("1", "Nortiprine ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(4, 1).Replace("1", "Vareniclin ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(5, 1).Replace("1", "ชาหญ้าดอกขาว ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(6, 1).Replace("1", "น้ำยาบ้วนปาก ").Replace("0", "")
                tmp5 = tmp5 & rowTJG("DRUG").ToString.Substring(7, 1).Replace("1", "อื่นๆ ").Replace("0", "")
                lvItem.SubItems.Add(tmp5)

                ' The provider code goes into the hidden column, and its display name comes from
                ' SELECT_NAME_PROVIDER.
                If Not IsDBNull(rowTJG("PROVIDER")) Then
                    lvItem.SubItems.Add(rowTJG("PROVIDER"))
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(rowTJG("PROVIDER"))))
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                ' D_UPDATE holds yyyyMMddHHmmss. Its date part is first checked with CheckDate,
                ' then the full 14 characters are parsed with the year shifted by 543; for
                ' example, "20240315093000" is parsed as "25670315093000".
                If Not IsDBNull(rowTJG("D_UPDATE")) Then
                    If rowTJG("D_UPDATE") <> "" Then
                        Dim tmpDate As Date = DateTime.ParseExact((CDbl(rowTJG("D_UPDATE").ToString.Substring(0, 4)) + 543) & (rowTJG("D_UPDATE").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(tmpDate.ToString("dd/MM/yyyy")) = False Then
                            lvItem.SubItems.Add("")
                        Else
                            lvItem.SubItems.Add(DateTime.ParseExact((CDbl(rowTJG("D_UPDATE").ToString.Substring(0, 4)) + 543) & (rowTJG("D_UPDATE").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvItem.SubItems.Add("")
                    End If
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Rows with an even index get a tinted background so adjacent rows are easier to
                ' tell apart.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If

                ' FIELD1 repeats the same header block on every report row: the unit name from
                ' vHname with one substring replaced by a longer text, followed by the person's
                ' details and address taken from the form's current fields.
                RowTJG1("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ชื่อ - นามสกุล : " & txtName.Text & " " & txtLName.Text & "     เพศ : " & _
                    txtSex.Text & "    อายุ : " & txtAGE.Text & "     HN : " & txtHN.Text & vbNewLine & "ที่อยู่ : " & txtAddress.Text
                RowTJG1("FIELD4") = rowTJG("TIME_FU")
                ' FIELD5 gets the DATE_SERV value, year-shifted and formatted the same way as in
                ' the list.
                Dim tmp0 As Date = DateTime.ParseExact((CDbl(rowTJG("DATE_SERV").ToString.Substring(0, 4)) + 543) & (rowTJG("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                RowTJG1("FIELD5") = tmp0.ToString("d MMM yyyy")
                RowTJG1("FIELD6") = rowTJG("CO")
                RowTJG1("FIELD7") = rowTJG("WEIGHT")
                RowTJG1("FIELD8") = rowTJG("SBP") & "/" & rowTJG("DBP")
                RowTJG1("FIELD9") = rowTJG("PR")
                RowTJG1("FIELD10") = tmp
                RowTJG1("FIELD11") = tmp2
                RowTJG1("FIELD12") = tmp3
                RowTJG1("FIELD13") = rowTJG("SMOKE_DAY")
                RowTJG1("FIELD14") = tmp4
                RowTJG1("FIELD15") = tmp5

                dtTJGGrid.Rows.Add(RowTJG1)
            Next Index

            ListView1.EndUpdate()

            ' The finished table becomes the only table in dsRpt, which cmdPrintReport1_Click
            ' binds to the report.
            dsRpt.Tables.Add(dtTJGGrid)
        Catch ex As Exception
            ' Any failure while building the rows is reported under the caption "Error002".
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reopens frmSmokeRegister with the full name in sName, then refreshes the registration and
    ''' visit state through ShowData.
    ''' </summary>
    Private Sub cmdRegis_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegis.Click
        sName = txtName.Text & " " & txtLName.Text
        Dim frmSmokeRegister = New frmSmokeRegister
        frmSmokeRegister.ShowDialog()
        ShowData()
        sName = ""
    End Sub

    ''' <summary>
    ''' Opens frmSmokingFU to add a visit, then runs ShowData so the list and dsRpt include the new
    ''' row.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        sName = txtName.Text & " " & txtLName.Text
        Dim frmSmokingFU = New frmSmokingFU
        frmSmokingFU.ShowDialog()
        ShowData()
        sName = ""
    End Sub

    ''' <summary>
    ''' When frmSearchPersonFromHome leaves a non-empty pPID, that person is loaded through the same
    ''' single-match rule as the other lookups. If no match is found, pPID is reset.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearchPersonFromHome = New frmSearchPersonFromHome
        frmSearchPersonFromHome.ShowDialog()
        If Not pPID = "" Then
            Dim InputFile As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If InputFile.Tables(0).Rows.Count = 1 Then
                tmpCID = InputFile.Tables(0).Rows(0).Item("CID").ToString()
                SearchData()
            ElseIf InputFile.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pPID = ""
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd without setting any shared value in this handler.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        Dim frmPersonAdd = New frmPersonAdd()
        frmPersonAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' With several rows selected, the last one wins. If nothing is selected, pROWID keeps whatever
    ''' value it already had.
    ''' </summary>
    Private Sub ListView1Action()
        Dim mark As ListViewItem
        For Each mark In ListView1.SelectedItems
            pROWID = mark.SubItems(0).Text
        Next

        If pROWID <> "" Then
            cmdEdit.Enabled = True
            cmdDel.Enabled = True
        Else
            cmdEdit.Enabled = False
            cmdDel.Enabled = False
        End If
    End Sub
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Opens the same frmSmokingFU as Add; pROWID still holds the visit chosen by the last list
    ''' click while the dialog is open.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        sName = txtName.Text & " " & txtLName.Text
        Dim frmSmokingFU = New frmSmokingFU
        frmSmokingFU.ShowDialog()
        ShowData()
        sName = ""
    End Sub

    ''' <summary>
    ''' Deletion is a soft delete. The row's STATUS_AF is set to '8', and the visit queries in this
    ''' form filter that value out, so the row drops from the list.
    ''' </summary>
    Private Sub DeleteData()
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Shifts the server timestamp's year down by 543, the inverse of the +543 applied when
        ' reading, and keeps the next 10 characters. For example, "25670315093000" becomes
        ' "20240315093000".
        Dim Data As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_smokingfu", " STATUS_AF = '8', D_UPDATE = '" & SqlText(Data) & "',USER_REC = '" & SqlText(CStr(vUSERID)) & "' ", "ROWID = '" & SqlText(CStr(pROWID)) & "'")
        cmdEdit.Enabled = False
        cmdDel.Enabled = False
        ' Edit and Delete stay disabled until another visit is clicked. ShowData then reloads the
        ' list without the deleted row.
        cmdAdd.Enabled = True
        ShowData()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        DeleteData()
    End Sub

    ''' <summary>
    ''' Loads Reports\rptSmokingFU.rdlc from the startup folder and binds dsRpt.Tables(0) to it.
    ''' When ClsLicense.strForTest is "1", the report is prepared but never shown.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmReportView As New frmReportView
        Dim myParm As New ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptSmokingFU.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        ' The local report looks up its data source by this name.
        CurrentReportDataSource.Name = "DataSet20F"
        ' Tables(0) exists only after DisplayData has run; this button is enabled only when at
        ' least one follow-up visit was shown.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frmReportView.ShowDialog()
    End Sub

End Class
