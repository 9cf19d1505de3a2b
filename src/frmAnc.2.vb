' Runs the patient-lookup half of an antenatal and labor form: it finds one person in m_person by
' PID, HN, citizen ID or name and fills the header fields, age and photo from that row. Every
' lookup path stores the stored CID value in tmpCID and then calls SearchData. SearchData clears
' the form first and then calls ClearDataLabor and ShowDataLABOR, so the labor list always follows
' the person just loaded. Module-level variables such as tmpCID, pPID, vName and tmpEnter carry
' state between the handlers and the search dialog. Load sets up the lists and provider combo,
' then CheckError shows a button for each table that holds rows with STATUS_AF = '0'.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Globalization
Imports System.Data.OleDb
Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escapes text for use inside a single-quoted SQL literal: backslashes are doubled first, then
    ''' each quote is doubled, so O'Neil becomes O''Neil. Nothing gives an empty string, so callers
    ''' can pass unset variables.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmANC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S saves only while the save button is enabled, so the shortcut follows the same
        ' rule as the button.
        If e.KeyCode = Keys.S AndAlso e.Control Then
            If cmdLABORSAVE.Enabled = True Then SaveData()
        End If

        ' Escape clears the person fields, the labor fields and both lists in one step.
        If e.KeyCode = Keys.Escape Then
            ClearData()
            ClearDataLabor()
            ListView1.Items.Clear()
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub frmANC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PanelError.Visible = False
        cmdAnc.Enabled = False
        cmdLABOR.Enabled = False
        cmdLABORSAVE.Enabled = False
        Label20.Text = ""
        lblErrorCode.Text = ""
        cmdEDCrefresh.Visible = False
        ' The masked inputs show '_' and '/' as placeholders, so they are removed before testing
        ' for emptiness. The refresh button appears only when LMP holds a date and EDC is still
        ' blank.
        If txtLMP.Text.Replace("_", "").Replace("/", "") <> "" And txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            cmdEDCrefresh.Visible = True
        End If


        With ListView1
            ' The zero-width columns hold keys such as DATE_SERV and ROW_ID, which stay hidden but
            ' can still be read from each row's subitems.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
            .Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ครรภ์ที่", 60, HorizontalAlignment.Center)
            .Columns.Add("การคลอด", 100, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Dim dsp As DataSet

        ' The display text joins the provider code, prename, name and last name. IFNULL keeps a
        ' missing prename from making the whole CONCAT null.
        dsp = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER," _
            & "CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsp.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsp.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Starts with no real provider chosen. The block below replaces this with
                ' vPROVIDER_ID when one is set.
                .SelectedValue = 0
            End With
        End If
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If


        ' vPSEARCH chooses which search box gets focus first: 1 PID, 2 HN, 3 CID, 4 name. Any
        ' other value leaves focus where the form puts it.
        If vPSEARCH = "1" Then
            txtPID.Select()

        ElseIf vPSEARCH = "2" Then
            txtHN.Select()

        ElseIf vPSEARCH = "3" Then
            txtCID.Select()

        ElseIf vPSEARCH = "4" Then
            txtName.Select()

        End If
        CheckError()
    End Sub

    ''' <summary>
    ''' Runs four row queries, one each for prenatal, ANC, labor and newborn. Each table's button is
    ''' shown only when that table has at least one row with STATUS_AF = '0'.
    ''' </summary>
    Private Sub CheckError()
        Dim dse As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_prenatal  ", "WHERE  STATUS_AF = '0' ")
        If dse.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
        Dim dse2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_anc  ", "WHERE  STATUS_AF = '0' ")
        If dse2.Tables(0).Rows.Count > 0 Then
            cmdANCerror.Visible = True
        Else
            cmdANCerror.Visible = False
        End If

        Dim dse3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_labor  ", "WHERE  STATUS_AF = '0' ")
        If dse3.Tables(0).Rows.Count > 0 Then
            cmdLABORerror.Visible = True
        Else
            cmdLABORerror.Visible = False
        End If

        Dim dse4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_newborn  ", "WHERE  STATUS_AF = '0' ")
        If dse4.Tables(0).Rows.Count > 0 Then
            cmdNewbornError.Visible = True
        Else
            cmdNewbornError.Visible = False
        End If

    End Sub

    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            ' Only Enter starts a lookup. An empty PID moves focus on to HN, so repeated Enter
            ' presses walk the fields PID, HN, CID, then name.
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' Rows with STATUS_AF '8' are excluded from every person lookup in this form.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Only an exact single match loads the person. Two or more matches show an
                    ' error and leave the fields as they are. No match clears the form.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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

    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            ' Works like the PID handler but matches on HN. An empty HN sends focus to the CID
            ' box.
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter already ran the lookup, so txtCID_Leave does not repeat it when
                ' focus moves away.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The mask's '_' and ' ' are removed, then the number is passed through
                    ' ModEnCrypt.Encode. The column is matched in its encoded form, not as typed.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim CID As String = ""
                        CID = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        Dim f As New frmPersonAdd
                        f.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box without Enter having been pressed. tmpEnter
    ''' decides whether this runs.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    Dim CID As String = ""
                    CID = txtCID.Text
                    Call ClearData()
                    tmpAdd = True
                    Dim f As New frmPersonAdd
                    f.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If

    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The name search runs only when the PID and CID boxes are empty and SearchForm is
                ' blank, so it does not override an ID already entered.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' Passes the search text through vName to frmNameSearch. After the dialog
                        ' closes, the chosen person is read from pPID.
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vName = ""
                        ' An empty pPID means nothing was chosen in the dialog, so the form is
                        ' left unchanged.
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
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

    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ' Passes both name parts to the search dialog. Only vLname is reset
                        ' afterwards, and vName keeps the first-name text.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vLname = ""

                        If pPID <> "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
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


                        ' pPID is cleared only after a successful load. Both Exit Sub branches
                        ' above leave it holding the chosen PID.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID. It fills the identity boxes, sex, birth
    ''' date, age and photo, then refreshes the labor data. If no row matches, the form is left
    ''' cleared and the labor data is not reloaded.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()

        Dim ds As DataSet
        Dim CID As String = ""


        ' tmpCID must hold the CID exactly as stored, since it is compared without encoding. Lines
        ' below then overwrite tmpCID with the decoded number shown on screen.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                ' The local CID variable is reused to hold the prename text, which is put in front
                ' of the decoded first name.
                CID = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                CID = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CID)
            Else
                CID = vbNullString
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = CID & ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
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
                ' Codes other than 1 and 2 leave txtSex as it was, because ClearData does not
                ' reset that box.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSex = ""
            End If

            Dim _date As String
            If (Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH"))) And (ds.Tables(0).Rows(0).Item("BIRTH") <> "") Then

                ' BIRTH is read as yyyyMMdd. The first four characters are added to 543 as a
                ' number, then joined to MMdd, so 19900515 becomes 25330515. That text is then
                ' parsed with the current culture's calendar.
                _date = ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

                Dim _date2 As Date = Date.ParseExact(_date, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(_date2.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(_date, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim date1 As Date = Date.ParseExact(_date, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    Dim dyear As Integer = 0
                    Dim dmonth As Integer = 0
                    Dim dday As Integer = 0
                    Dim outText2 As String = Nothing

                    If date1 < Date.Now Then
                        Dim date2 As Date = Date.Now
                        Dim diff As TimeSpan = date2 - date1
                        ' Turns the elapsed ticks into a date counted from year 1, then subtracts
                        ' one from each part to get years, months and days. For example, 65 days
                        ' gives 0001-03-07, shown as 0 years 2 months 6 days.
                        Dim diffAsDate As New Date(diff.Ticks)

                        dyear = diffAsDate.Year - 1
                        dmonth = diffAsDate.Month - 1
                        dday = diffAsDate.Day - 1

                        txtAGE.Text = dyear.ToString & " ปี " & dmonth.ToString & " เดือน " & dday.ToString & " วัน "
                        tmpAge = dyear.ToString
                        tmpAgeM = dmonth.ToString
                        tmpAgeD = dday.ToString

                    Else
                        ' A birth date on or after today, or one that fails CheckDate, shows an
                        ' invalid-date message in place of an age.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = vbNullString
            End If

            ' When vImage is "0", photos are read from files in the PicPer folder. It tries
            ' PID.png, PID.jpg, CID.png and CID.jpg in that order, then falls back to a default
            ' image chosen by sex. Other vImage values read the photo from the database.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If

                End If
            Else
                ShowImage()
            End If
            ' Labor data is reloaded only after the person fields are set, since ShowDataLABOR
            ' runs once the new identity has been filled in.
            ClearDataLabor()
            ShowDataLABOR()
        End If


    End Sub

    ''' <summary>
    ''' Reads the IMG blob for the CID now in txtCID, which SearchData has already decoded. It turns
    ''' the bytes into an image through a MemoryStream.
    ''' </summary>
    Private Sub ShowImage()
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            ' If the bytes cannot be read as an image, the exception is ignored and the previous
            ' picture stays.
            Try

                Dim outputimage As Image
                Dim imgData As Byte() = CType(dt.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New MemoryStream(imgData)
                outputimage = Image.FromStream(ms)
                PictureBox1.Image = outputimage

                ms.Close()
            Catch ex As Exception

            End Try
        Else
            ' With no stored image, the default picture follows tmpSex, which SearchData set
            ' earlier. Any value other than "1" shows the woman image.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the identity boxes and disables the ANC, labor and save buttons, so Ctrl+S does
    ''' nothing until another part of the form enables saving. txtSex, the picture and tmpCID are
    ''' left as they are.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        cmdAnc.Enabled = False
        cmdLABOR.Enabled = False
        cmdLABORSAVE.Enabled = False
    End Sub

End Class
