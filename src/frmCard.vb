' Maintains the insurance card record for one person. The user finds the person by PID, HN, CID,
' name or one of the search dialogs. Every lookup route ends by setting tmpCID and calling
' SearchData, which fills the person fields from m_person and then calls ShowData for the m_card
' row and ShowDataHx for the m_nhso_check history. CheckCard recomputes chkDataCard and the field
' colours after each edit, and cmdCardSave_Click refuses to write unless that flag is True. Dates
' are stored as Gregorian yyyyMMdd strings and shown with 543 added to the year, and shared
' variables such as pPID carry values to and from child dialogs.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System
Imports System.Data.OleDb
Imports DPUruNet
Imports System.Math
Imports System.Text.Encoding
Public Class frmCard
    ''' <summary>
    ''' Stored CID of the person to load. The search handlers set it from the m_person row before
    ''' calling SearchData, which queries with it and then replaces it with the decoded text shown
    ''' in txtCID.
    ''' </summary>
    Private tmpCID As String = ""
    ''' <summary>
    ''' Raw CID column value of the loaded person. ShowDataHx queries m_nhso_check PERSON_ID with
    ''' this stored form, not with the decoded text.
    ''' </summary>
    Private tmpCIDx As String = ""
    ''' <summary>
    ''' While True, txtCID_Leave skips its own lookup. Only txtCID_KeyDown sets it.
    ''' </summary>
    Private tmpEnter As Boolean = False
    Private tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code from m_person; "1" and "2" select the two displayed values. ShowImage uses it
    ''' to pick the default picture.
    ''' </summary>
    Private tmpSex As String = ""
    ''' <summary>
    ''' Age in years, months and days from SearchData's calculation, kept as strings.
    ''' </summary>
    Private tmpAge As String = ""
    Private tmpAgeM As String = ""
    Private tmpAgeD As String = ""
    Private chkData As Boolean = False
    Private tmpSEQ As String = ""
    Private tmpDATESERV As String = ""
    Private tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the m_card row loaded by ShowData. cmdCardSave_Click uses it as the key when it
    ''' updates.
    ''' </summary>
    Private tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of
    ''' lblErrorCode.
    ''' </summary>
    Private tmpErrorDesc2 As String = ""
    Private tmpHocde As String = ""
    Private ShowDataDate As Boolean = False
    ''' <summary>
    ''' Result of the last CheckCard run. It is True only if every card field passed its check, and
    ''' the save button refuses to write while it is False.
    ''' </summary>
    Private chkDataCard As Boolean = False
    ''' <summary>
    ''' True when the person already has an m_card row; this picks UPDATE over INSERT when saving.
    ''' </summary>
    Private tmpUpdate As Boolean = False
    ''' <summary>
    ''' Prepares the history list columns, fills both insurance-type combos from their lookup tables
    ''' and shows the error button when needed.
    ''' </summary>
    Private Sub frmCard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""

        cmdCardSave.Enabled = False
        cmdRight.Enabled = False
        ' The first five columns get width 0, so ROWID, CID, name, birth date and age are stored
        ' with each row but stay hidden.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("สิทธิย่อย", 100, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการรอง", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet
        ' Each combo displays "code = description" while its SelectedValue is the bare code, which
        ' lets CheckCard select an entry from a typed code. SelectedIndex is set only when the
        ' table has rows, because index 0 on an empty list would throw.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_new", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE_NEW
                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_old", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE_OLD
                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        CheckError()
    End Sub

    ''' <summary>
    ''' Makes cmdDataError visible only when at least one m_card row has STATUS_AF '0'. The query
    ''' fetches ROWIDs only so they can be counted.
    ''' </summary>
    Private Sub CheckError()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_card  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' On Enter, looks up the person by PID among m_person rows whose STATUS_AF is not '8'. Exactly
    ''' one match loads the person through SearchData. Several matches show an error and change
    ''' nothing. No match shows a warning and clears the identity fields.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then

                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' An empty PID box moves focus to txtHN, so Enter steps through the search
                    ' boxes in turn.
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same one, many or none handling as the PID search, matched on HN. An empty box moves focus
    ''' on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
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

    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' The masked input is stripped of '_' and spaces, so an untouched mask counts as
                ' empty and sends focus to txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else

                    Dim ds As DataSet
                    ' The digits pass through Encode before comparison, matching the stored CID
                    ' column that SearchData passes through Decode for display.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' With no match, the user may open frmPersonAdd. The identity fields are
                        ' cleared first and stay cleared after the dialog closes until another
                        ' search runs.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

                            Dim vCID As String = ""
                            vCID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim nf2 As New frmPersonAdd
                            nf2.ShowDialog()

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
    ''' Runs the same CID lookup when focus leaves txtCID without Enter having been pressed, with
    ''' the same one, many or none handling as txtCID_KeyDown.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If Not tmpEnter Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    Dim vCID As String = ""
                    vCID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim nf2 As New frmPersonAdd
                    nf2.ShowDialog()
                Else
                    Exit Sub

                End If
            End If
        End If
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The name search runs only while PID, CID and SearchForm are all empty, so it
                ' never replaces an identifier the user already typed.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName is set while frmNameSearch is open and cleared afterwards. A
                        ' non-empty pPID after the dialog is then resolved like a PID search.
                        vName = txtName.Text
                        Dim fu As New frmNameSearch
                        fu.ShowDialog()

                        vName = ""
                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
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

    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ' Sets both vLname and vName before frmNameSearch opens, then resolves any
                        ' pPID the same way as the first-name search.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim fu As New frmNameSearch
                        fu.ShowDialog()

                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Reached on the single-match path or when pPID was empty. It clears the
                        ' PID that SearchData copied into pPID.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person identified by tmpCID into the form, then refreshes the card and the
    ''' history. ClearData runs first, so a null column leaves a blank instead of a value from the
    ''' previous person.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim ds As DataSet
        Dim vPrenameName As String = ""
        ' Matches on the stored CID form held in tmpCID. Only the first row is used, and nothing
        ' is loaded if no row comes back.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & MySqlHelper.EscapeString(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            ' Copies the PID and HID into shared variables that other forms read.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                tmpCIDx = ds.Tables(0).Rows(0).Item("CID")
                tmpCID = txtCID.Text
                ' cmdRight is enabled only when the person has a CID, since cmdRight_Click passes
                ' that CID on.
                cmdRight.Enabled = True
            Else
                txtCID.Text = ""
                cmdRight.Enabled = False
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                vPrenameName = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The prename code is turned into its text and placed directly in front of the
                ' decoded first name in txtName.
                vPrenameName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(vPrenameName)
            Else
                vPrenameName = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = vPrenameName & Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            ' With vImage "0" the photo comes from files under PicPer, tried in order PID.png,
            ' PID.jpg, CID.png, CID.jpg. It falls back to man.png when SEX is "1" and woman.png
            ' otherwise. Any other vImage value loads the picture from the database through
            ' ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then

                Dim s As String
                ' BIRTH is a Gregorian yyyyMMdd string. VB evaluates + before &, so 543 is added
                ' to the four-digit year and the month-day part is appended; for example
                ' "19850312" gives 1985 + 543 = 2528, then "25280312". The parse uses the current
                ' culture's calendar, so the shown date and age depend on the workstation culture.
                s = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim d3 As Date = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(d3.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = (DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy")
                    Dim vStart As DateTime = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim Ayear As Integer = 0
                    Dim Amonth As Integer = 0
                    Dim Aday As Integer = 0
                    Dim vAge As String = Nothing
                    If vStart < DateTime.Now Then
                        ' The elapsed time becomes a DateTime counted from 1 Jan of year 1, so
                        ' taking 1 from its year, month and day gives the age parts. For example,
                        ' an interval of 400 days lands on 5 Feb of year 2, which gives 1 year, 1
                        ' month and 4 days. A birth date that is not in the past shows the
                        ' invalid-date text instead.
                        Dim interval As TimeSpan = DateTime.Now - vStart
                        Dim diffToDate As New DateTime(interval.Ticks)
                        Ayear = diffToDate.Year - 1
                        Amonth = diffToDate.Month - 1
                        Aday = diffToDate.Day - 1
                        txtAGE.Text = Ayear.ToString & " ปี " & Amonth.ToString & " เดือน " & Aday.ToString & " วัน "
                        tmpAge = Ayear.ToString
                        tmpAgeM = Amonth.ToString
                        tmpAgeD = Aday.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' Card and history load after the person fields because ShowData queries by txtPID and
            ' ShowDataHx by tmpCIDx, both filled above.
            ShowData()
            ShowDataHx()
        End If
    End Sub

    ''' <summary>
    ''' Loads the photo stored as bytes in m_image_person for the CID in txtCID. Bytes that fail to
    ''' decode as an image are ignored and leave the current picture. With no row, the default
    ''' picture is chosen from tmpSex as in SearchData.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & MySqlHelper.EscapeString(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim imageBytes As Byte()
                imageBytes = ds.Tables(0).Rows(0)("IMG")
                Dim ms As New MemoryStream(imageBytes)
                Dim img As Image
                img = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blanks only the identity text boxes. Sex, picture, card fields and history keep their values
    ''' until the next load replaces them.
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
    ''' Resets the card fields with ClearCard, then loads the first m_card row for the PID in
    ''' txtPID. A found row records its ROWID for updates, sets tmpUpdate, runs CheckCard and
    ''' enables saving. With no row, tmpUpdate is False and saving is disabled.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_card", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' ")
        ClearCard()
        If ds.Tables(0).Rows.Count > 0 Then
            tmpUpdate = True
            tmpROWID = ds.Tables(0).Rows(0).Item("ROWID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("INSTYPE_OLD")) Then
                txtINSTYPE_OLD.Text = ds.Tables(0).Rows(0).Item("INSTYPE_OLD")
            Else
                txtINSTYPE_OLD.Text = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("INSTYPE_NEW")) Then
                txtINSTYPE_NEW.Text = ds.Tables(0).Rows(0).Item("INSTYPE_NEW")
            Else
                txtINSTYPE_NEW.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("INSID")) Then
                txtINSID.Text = ds.Tables(0).Rows(0).Item("INSID")
            Else
                txtINSID.Text = Nothing
            End If
            ' Stored dates are Gregorian yyyyMMdd. The year gets 543 added as for BIRTH and the
            ' result is shown as dd/MM/yyyy; for example "20240115" shows as 15/01/2567.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("STARTDATE")) Then
                If ds.Tables(0).Rows(0).Item("STARTDATE") <> "" Then
                    Dim STARTDATE As DateTime = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("STARTDATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    txtSTARTDATE.Text = STARTDATE.ToString("dd/MM/yyyy")
                Else
                    txtSTARTDATE.Text = ""
                End If
            Else
                txtSTARTDATE.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("EXPIREDATE")) Then
                If ds.Tables(0).Rows(0).Item("EXPIREDATE") <> "" Then
                    Dim EXPIREDATE As DateTime = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    txtEXPIREDATE.Text = EXPIREDATE.ToString("dd/MM/yyyy")
                Else
                    txtEXPIREDATE.Text = ""
                End If
            Else
                txtEXPIREDATE.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("MAIN")) Then
                txtMAIN.Text = ds.Tables(0).Rows(0).Item("MAIN")
            Else
                txtMAIN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SUB")) Then
                txtSUB.Text = ds.Tables(0).Rows(0).Item("SUB")
            Else
                txtSUB.Text = ""
            End If
            ' CODE_ID holds a comma-separated list of error codes. It is shown as is, and the
            ' matching descriptions go into the label's tooltip.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            Else
                lblErrorCode.Text = ""
            End If
            CheckCard()
            cmdCardSave.Enabled = True
        Else

            tmpUpdate = False
            cmdCardSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Lists the person's rights-check history from m_nhso_check, newest ROWID first, keyed on the
    ''' stored CID in tmpCIDx. The count is formatted with thousands separators, so 1234 shows as
    ''' "1,234".
    ''' </summary>
    Private Sub ShowDataHx()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_nhso_check", "WHERE PERSON_ID = '" & MySqlHelper.EscapeString(tmpCIDx) & "' ORDER BY ROWID DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Builds one ListView item per history row. After the ROWID text, each row must add exactly
    ''' eleven subitems in the column order set in frmCard_Load, so every branch below adds the same
    ''' number of values. The birth-date branch adds two in each case, date and age.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem

        Dim tmpPano As String = ""
        Dim tmpName As String = ""
        Dim tmpDate As Date
        Dim tmpSeq As String = ""
        tmpDate = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim strError As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops repainting while rows are added, and EndUpdate repaints once at
            ' the end.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr("ROWID")) Then
                    li = ListView1.Items.Add(dr("ROWID"))
                Else
                    li = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("PERSON_ID")) Then
                    ' Decode failures are caught per cell and shown as an error marker, so one bad
                    ' value does not stop the whole list.
                    Try
                        li.SubItems.Add(Decode(dr("PERSON_ID")))
                    Catch ex As Exception
                        li.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("TITLE")) Then
                    tmpPano = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("TITLE"))
                End If
                Try
                    li.SubItems.Add(tmpPano & Decode(dr("FNAME")) & " " & Decode(dr("LNAME")))
                Catch ex As Exception
                    li.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(dr("BIRTHDATE")) Then
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                Else

                    ' Birth date and age use the same 543-year shift and tick-based age
                    ' calculation as SearchData. A parse error or a rejected date leaves both
                    ' cells empty.
                    If dr("BIRTHDATE") <> "" Then
                        Dim s As String
                        s = CDbl(dr("BIRTHDATE").ToString.Substring(0, 4)) + 543 & dr("BIRTHDATE").ToString.Substring(4, 4)
                        Dim Ayear As Integer = 0
                        Dim Amonth As Integer = 0
                        Dim Aday As Integer = 0
                        Dim vAge As String = Nothing
                        Try
                            Dim s3 As Date = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(s3.ToString("dd/MM/yyyy")) = True Then
                                Dim vEnd As DateTime = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                If vEnd < DateTime.Now Then
                                    Dim interval As TimeSpan = DateTime.Now - vEnd
                                    Dim diffToDate As New DateTime(interval.Ticks)
                                    Ayear = diffToDate.Year - 1
                                    Amonth = diffToDate.Month - 1
                                    Aday = diffToDate.Day - 1
                                    vAge = Ayear.ToString & " ปี " & Amonth.ToString & " เดือน " & Aday.ToString & " วัน "
                                Else
                                    vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If
                                li.SubItems.Add((DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                                li.SubItems.Add(vAge)
                            Else
                                li.SubItems.Add("")
                                li.SubItems.Add("")
                            End If
                        Catch ex As Exception
                            li.SubItems.Add("")
                            li.SubItems.Add("")
                        End Try
                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")
                    End If
                End If
                ' Rights and hospital codes are shown as "code : name", with the name looked up
                ' for each row.
                If Not IsDBNull(dr("MAININSCL")) Then
                    li.SubItems.Add(dr("MAININSCL") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_INSCL_NHSO(dr("MAININSCL")))
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("SUBINSCL")) Then
                    li.SubItems.Add(dr("SUBINSCL"))
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CARD_ID")) Then
                    li.SubItems.Add(dr("CARD_ID"))
                Else
                    li.SubItems.Add("-")
                End If
                ' An empty start date gives an empty cell, a null gives "-", and a date that
                ' CheckDate rejects gives the invalid-date text.
                If Not IsDBNull(dr("STARTDATE")) Then
                    If dr("STARTDATE") <> "" Then
                        Try
                            Dim s As String = ""
                            s = CDbl(dr("STARTDATE").ToString.Substring(0, 4)) + 543 & dr("STARTDATE").ToString.Substring(4, 4)
                            Dim s3 As Date = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(s3.ToString("dd/MM/yyyy")) = True Then
                                li.SubItems.Add((DateTime.ParseExact(CDbl(dr("STARTDATE").ToString.Substring(0, 4)) + 543 & dr("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                            Else
                                li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If

                        Catch ex As Exception
                            li.SubItems.Add("")
                        End Try
                    Else
                        li.SubItems.Add("")

                    End If
                Else
                    li.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("EXPDATE")) Then
                    If dr("EXPDATE") <> "" Then
                        Try
                            Dim s As String = ""
                            s = CDbl(dr("EXPIREDATE").ToString.Substring(0, 4)) + 543 & dr("EXPIREDATE").ToString.Substring(4, 4)
                            Dim s3 As Date = DateTime.ParseExact(s, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(s3.ToString("dd/MM/yyyy")) = True Then
                                li.SubItems.Add((DateTime.ParseExact(CDbl(dr("EXPIREDATE").ToString.Substring(0, 4)) + 543 & dr("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                            Else
                                li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Catch ex As Exception
                            li.SubItems.Add("")
                        End Try
                    Else
                        li.SubItems.Add("")

                    End If
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HMAIN")) Then
                    li.SubItems.Add(dr("HMAIN") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HMAIN")))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("HSUB")) Then
                    li.SubItems.Add(dr("HSUB") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HSUB")))
                Else
                    li.SubItems.Add("")
                End If
                ' Even-indexed rows get a light tint for striping. A STATUS of "03" overrides it
                ' with pink.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
                If Not IsDBNull(dr("STATUS")) Then
                    If dr("STATUS") = "03" Then
                        li.BackColor = Color.LightPink
                    End If
                End If
            Next i
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(strError & ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Revalidates every card field from the text boxes and recomputes chkDataCard: it starts at
    ''' True and is cleared by any failure. Valid or empty optional fields get the light yellow
    ''' (255,255,128) background, and invalid ones get LightPink. INSTYPE_NEW is required;
    ''' INSTYPE_OLD, dates, MAIN and SUB may be empty but must pass their checks when filled.
    ''' </summary>
    Private Sub CheckCard()
        chkDataCard = True
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = Color.LightPink
            chkDataCard = False
        Else
            If txtINSTYPE_NEW.Text.Replace("_", "") <> "" And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) Then
                txtINSTYPE_NEW.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                ' Selecting the typed code in the combo keeps both controls on the same right. The
                ' SelectionChangeCommitted handlers copy values the other way.
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            Else
                txtINSTYPE_NEW.BackColor = Color.LightPink
                chkDataCard = False
            End If
        End If
        If txtINSTYPE_OLD.Text.Replace("_", "") <> "" Then
            If CheckINSTYPE_OLD(txtINSTYPE_OLD.Text) Then
                txtINSTYPE_OLD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                cboINSTYPE_OLD.SelectedValue = txtINSTYPE_OLD.Text
            Else
                chkDataCard = False
                txtINSTYPE_OLD.BackColor = Color.LightPink
            End If
        Else
            txtINSTYPE_OLD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtSTARTDATE.Text) Then
                txtSTARTDATE.BackColor = Color.LightPink
                chkDataCard = False
            Else
                ' The box shows a Buddhist-era year, so 543 years are taken off before
                ' CheckDateToday gets a Gregorian yyyyMMdd string. Under a Gregorian culture,
                ' 15/01/2567 becomes "20240115".
                Dim vStartDate As Date = txtSTARTDATE.Text
                Dim vStartDateAD As Date = vStartDate.AddYears(-543)
                If Not CheckDateToday(vStartDateAD.ToString("yyyyMMdd")) Then
                    txtSTARTDATE.BackColor = Color.LightPink
                    chkDataCard = False
                Else
                    txtSTARTDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
            End If
        Else
            txtSTARTDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        ' The expiry date only has to be a readable date; it is not compared with today.
        If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtEXPIREDATE.Text) Then
                txtEXPIREDATE.BackColor = Color.LightPink
                chkDataCard = False
            Else
                txtEXPIREDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            End If
        Else
            txtEXPIREDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If txtMAIN.Text.Replace("_", "") <> "" Then
            If txtMAIN.Text.Replace("_", "") <> "" And CheckHOSP(txtMAIN.Text) Then
                txtMAIN.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                ' A hospital code that passes CheckHOSP also fills the name label beside it; the
                ' same applies to txtSUB below.
                lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMAIN.Text)
            Else
                txtMAIN.BackColor = Color.LightPink
                chkDataCard = False
            End If
        Else
            txtMAIN.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If txtSUB.Text.Replace("_", "") <> "" Then
            If txtSUB.Text.Replace("_", "") <> "" And CheckHOSP(txtSUB.Text) Then
                txtSUB.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtSUB.Text)

            Else
                txtSUB.BackColor = Color.LightPink
                chkDataCard = False
            End If
        Else
            txtSUB.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
    End Sub

    ''' <summary>
    ''' Resets the card fields, puts both combos back on their first entry and blanks the hospital
    ''' name labels. It leaves tmpUpdate alone, and ShowData sets that afterwards.
    ''' </summary>
    Private Sub ClearCard()
        txtINSTYPE_OLD.Text = Nothing
        txtINSTYPE_NEW.Text = ""
        txtINSID.Text = Nothing
        txtSTARTDATE.Text = ""
        txtEXPIREDATE.Text = ""
        txtMAIN.Text = ""
        txtSUB.Text = ""
        cboINSTYPE_NEW.SelectedIndex = 0
        cboINSTYPE_OLD.SelectedIndex = 0
        lblMAIN.Text = ""
        lblSUB.Text = ""
    End Sub

    ''' <summary>
    ''' Enter in each card field revalidates and moves focus along the chain INSTYPE_NEW,
    ''' INSTYPE_OLD, INSID, STARTDATE, EXPIREDATE, MAIN, SUB and finally the save button.
    ''' </summary>
    Private Sub txtINSTYPE_NEW_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtINSTYPE_OLD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_NEW_Leave(sender As Object, e As EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    ''' <summary>
    ''' Copies the chosen code from the combo into the text box, then revalidates so the colour and
    ''' chkDataCard follow the choice.
    ''' </summary>
    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub

    Private Sub txtINSTYPE_OLD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_OLD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtINSID.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_OLD_Leave(sender As Object, e As EventArgs) Handles txtINSTYPE_OLD.Leave
        CheckCard()
    End Sub

    Private Sub cboINSTYPE_OLD_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_OLD.SelectionChangeCommitted
        txtINSTYPE_OLD.Text = cboINSTYPE_OLD.SelectedValue.ToString
        CheckCard()
    End Sub

    Private Sub txtINSID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtSTARTDATE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only a non-empty date is checked. An unreadable date, or one after today, shows a message,
    ''' clears the box, marks it pink and keeps focus there. An accepted date revalidates the card
    ''' and moves focus to txtEXPIREDATE.
    ''' </summary>
    Private Sub txtSTARTDATE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSTARTDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                If Not CheckDate(txtSTARTDATE.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSTARTDATE.Clear()
                    txtSTARTDATE.BackColor = Color.LightPink
                    txtSTARTDATE.Select()
                    Exit Sub
                Else
                    Dim vDate As Date = txtSTARTDATE.Text
                    Dim vDateAD As Date = vDate.AddYears(-543)
                    If Not CheckDateToday(vDateAD.ToString("yyyyMMdd")) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtSTARTDATE.Clear()
                        txtSTARTDATE.BackColor = Color.LightPink
                        txtSTARTDATE.Select()
                        Exit Sub
                    End If
                End If
                CheckCard()
                txtEXPIREDATE.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same two checks and focus rules when focus leaves the start date box.
    ''' </summary>
    Private Sub txtSTARTDATE_Leave(sender As Object, e As EventArgs) Handles txtSTARTDATE.Leave
        If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtSTARTDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSTARTDATE.Clear()
                txtSTARTDATE.BackColor = Color.LightPink
                txtSTARTDATE.Select()
                Exit Sub
            Else
                Dim vDate As Date = txtSTARTDATE.Text
                Dim vDateAD As Date = vDate.AddYears(-543)
                If Not CheckDateToday(vDateAD.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSTARTDATE.Clear()
                    txtSTARTDATE.BackColor = Color.LightPink
                    txtSTARTDATE.Select()
                    Exit Sub
                End If
            End If
            CheckCard()
            txtEXPIREDATE.Select()
        End If

    End Sub

    ''' <summary>
    ''' The expiry date is checked only by CheckDate. A rejected date is cleared and refocused; an
    ''' accepted one revalidates and moves to txtMAIN.
    ''' </summary>
    Private Sub txtEXPIREDATE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEXPIREDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                If Not CheckDate(txtEXPIREDATE.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtEXPIREDATE.Clear()
                    txtEXPIREDATE.BackColor = Color.LightPink
                    txtEXPIREDATE.Select()
                    Exit Sub
                Else

                    CheckCard()
                    txtMAIN.Select()
                End If

            End If
        End If
    End Sub

    Private Sub txtEXPIREDATE_Leave(sender As Object, e As EventArgs) Handles txtEXPIREDATE.Leave
        If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtEXPIREDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtEXPIREDATE.Clear()
                txtEXPIREDATE.BackColor = Color.LightPink
                txtEXPIREDATE.Select()
                Exit Sub
            Else

                CheckCard()
                txtMAIN.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The calendar button only shows the picker. The chosen date reaches txtSTARTDATE through the
    ''' picker's ValueChanged and LostFocus handlers.
    ''' </summary>
    Private Sub cndCld5_Click(sender As Object, e As EventArgs) Handles cndCld5.Click
        DateTimePicker5.Visible = True
    End Sub

    ''' <summary>
    ''' The picker value is written as dd/MM/yyyy in the current culture, the same text format that
    ''' CheckDate and the save path read.
    ''' </summary>
    Private Sub DateTimePicker5_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker5.LostFocus
        txtSTARTDATE.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker5_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged
        txtSTARTDATE.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Works like the start-date picker but fills txtEXPIREDATE.
    ''' </summary>
    Private Sub cmdCld6_Click(sender As Object, e As EventArgs) Handles cmdCld6.Click
        DateTimePicker6.Visible = True
    End Sub

    Private Sub DateTimePicker6_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker6.LostFocus
        txtEXPIREDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker6_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker6.ValueChanged
        txtEXPIREDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")

    End Sub

    Private Sub txtMAIN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMAIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtSUB.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtMAIN_Leave(sender As Object, e As EventArgs) Handles txtMAIN.Leave
        CheckCard()
    End Sub

    Private Sub txtSUB_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSUB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                cmdCardSave.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving txtSUB revalidates the card and hands focus to the save button.
    ''' </summary>
    Private Sub txtSUB_Leave(sender As Object, e As EventArgs) Handles txtSUB.Leave
        CheckCard()
        cmdCardSave.Focus()
    End Sub

    ''' <summary>
    ''' frmHospSearch returns the chosen hospital code through vTmpHcode. The code is cleared right
    ''' after being read so it cannot carry over into the next hospital search.
    ''' </summary>
    Private Sub cmdSearchMAIN_Click(sender As Object, e As EventArgs) Handles cmdSearchMAIN.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtMAIN.Text = vTmpHcode
        vTmpHcode = ""
        CheckCard()
    End Sub

    Private Sub cmdSearchSUB_Click(sender As Object, e As EventArgs) Handles cmdSearchSUB.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtSUB.Text = vTmpHcode
        vTmpHcode = ""
        CheckCard()
    End Sub

    ''' <summary>
    ''' Writes the card fields to m_card for the person in txtPID. It needs a loaded PID that
    ''' CheckPERSON accepts, a non-empty INSTYPE_NEW and a True chkDataCard, so CheckCard must have
    ''' run on the current values.
    ''' </summary>
    Private Sub cmdCardSave_Click(sender As Object, e As EventArgs) Handles cmdCardSave.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not CheckPERSON(txtPID.Text) Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดสิทธิหลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not chkDataCard Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            chkDataCard = False
            Exit Sub
        Else
            ' Each text value passes through MySqlHelper.EscapeString before it is placed inside
            ' the quoted SQL values.
            Dim vINSTYPE_NEW As String = MySqlHelper.EscapeString(txtINSTYPE_NEW.Text.Replace("_", ""))
            Dim vINSTYPE_OLD As String = MySqlHelper.EscapeString(txtINSTYPE_OLD.Text.Replace("_", ""))
            Dim vINSID As String = MySqlHelper.EscapeString(Trim(txtINSID.Text))
            Dim vMAIN As String = MySqlHelper.EscapeString(txtMAIN.Text.Replace("_", ""))
            Dim vSUB As String = MySqlHelper.EscapeString(txtSUB.Text.Replace("_", ""))
            Dim vEXPIREDATE As String = ""
            ' Displayed dates carry Buddhist years, so each is read as a Date, shifted back 543
            ' years and stored as yyyyMMdd. An empty mask is stored as an empty string.
            If Trim(txtEXPIREDATE.Text.Replace("_", "")).Replace("/", "") = "" Then
                vEXPIREDATE = ""
            Else
                Dim vExpire As Date = txtEXPIREDATE.Text
                Dim vExpireAD As Date = vExpire.AddYears(-543)
                vEXPIREDATE = vExpireAD.ToString("yyyyMMdd")
            End If
            Dim vSTARTDATE As String = ""
            If Trim(txtSTARTDATE.Text.Replace("_", "")).Replace("/", "") = "" Then
                vSTARTDATE = ""
            Else
                Dim vStart As Date = txtSTARTDATE.Text
                Dim vStartAD As Date = vStart.AddYears(-543)
                vSTARTDATE = vStartAD.ToString("yyyyMMdd")
            End If
            ' MySQL_Sysdate yields a 14-character yyyyMMddHHmmss string, the form DisplayData
            ' parses. 543 is subtracted from the first four characters and the other ten are
            ' appended; for example "25670115093000" becomes "20240115093000" for D_UPDATE.
            Dim vSysDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' Existence is checked again at save time, ignoring STATUS_AF '8' rows, instead of
            ' relying on the tmpUpdate left by ShowData. The update is keyed by tmpROWID from
            ' ShowData and also writes the user, the timestamp and STATUS_AF '2'.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_card", " WHERE PID= '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpUpdate = True
            Else
                tmpUpdate = False
            End If
            If tmpUpdate Then
                Try
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", " INSTYPE_NEW = '" & vINSTYPE_NEW & "' " & _
                                                                ",INSTYPE_OLD = '" & vINSTYPE_OLD & "'" & _
                                                                ",INSID = '" & vINSID & "'" & _
                                                                ",STARTDATE = '" & vSTARTDATE & "'" & _
                                                                ",EXPIREDATE = '" & vEXPIREDATE & "'" & _
                                                                ",MAIN = '" & vMAIN & "'" & _
                                                                ",SUB = '" & vSUB & "'" & _
                                                                ",D_UPDATE = '" & vSysDate & "'" & _
                                                                ",USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "'" & _
                                                                ",STATUS_AF = '2'", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")

                    ' The message follows the write inside the Try, so it shows only when the
                    ' write call returns without throwing.
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception

                End Try
            Else
                Try
                    ' A new row also records HOSPCODE from vHcode. The other columns get the same
                    ' values the update would write.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_NEW,INSTYPE_OLD,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF)", "'" & MySqlHelper.EscapeString(vHcode) & "','" & MySqlHelper.EscapeString(txtPID.Text) & "','" & vINSTYPE_NEW & "','" & vINSTYPE_OLD & "','" & vINSID & "','" & vSTARTDATE & "','" & vEXPIREDATE & "','" & vMAIN & "','" & vSUB & "','" & vSysDate & "','" & MySqlHelper.EscapeString(vUSERID) & "','2'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception

                End Try
                tmpUpdate = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the comma-separated code list, looks up each code in l_configcheck and joins the
    ''' descriptions with commas into the lblErrorCode tooltip; for example two codes give
    ''' "desc1,desc2". An exception stops the loop, but the descriptions gathered so far are still
    ''' set as the tooltip.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim strResult As String()
        Dim strErrorID As String
        Dim strErrorDesc As String = ""
        Dim ds As DataSet
        tmpErrorDesc2 = ""
        Try
            If strVal = "" Then Exit Sub
            strResult = strVal.Split(New Char() {","c})
            For Each strErrorID In strResult
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(strErrorID) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    strErrorDesc = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = strErrorDesc
                Else
                    tmpErrorDesc2 &= "," & strErrorDesc
                End If
            Next
        Catch ex As Exception
        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd. Nothing on this form is reloaded when it closes.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        Dim nf2 As New frmPersonAdd
        nf2.ShowDialog()

    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome leaves its choice in pPID, which is resolved like a PID search. An
    ''' empty pPID leaves the form unchanged.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim nf5 As New frmSearchPersonFromHome
        nf5.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' ckFile is set to "CARD" before frmErrorList opens. A PID left in pPID afterwards is copied
    ''' into txtPID and loaded like a PID search.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        ckFile = "CARD"
        Dim ns2 As New frmErrorList
        ns2.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' After frmHospAdd closes, both hospital names are looked up again and the card is
    ''' revalidated, so labels and colours reflect any hospital data changed in that dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim df As New frmHospAdd
        df.ShowDialog()
        lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMAIN.Text)
        lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtSUB.Text)
        CheckCard()
    End Sub

    ''' <summary>
    ''' Passes the CID, card number and PID to frmNHSOcheckPID through vCID, cCardID and pPID. It
    ''' then reloads the card and the history so any changes from that dialog appear, and clears
    ''' vCID and pPID.
    ''' </summary>
    Private Sub cmdRight_Click(sender As Object, e As EventArgs) Handles cmdRight.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเพิ่มบุคคลหรือบันทึกบุคคลให้เรียบร้อยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            vCID = txtCID.Text
            cCardID = txtINSID.Text
            pPID = txtPID.Text
            Dim f2 As New frmNHSOcheckPID
            f2.ShowDialog()
            ShowData()
            ShowDataHx()

            vCID = ""
            pPID = ""
        End If
    End Sub
End Class
