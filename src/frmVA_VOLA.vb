' Records and edits eye-screening results for one person at a time. A person is found by PID, HN,
' CID, name or household. SearchData then fills the person panel and age, loads the village's
' volunteer list into cboVHID through HomeSearch, and calls ShowData to list that person's n_va
' rows. Clicking a list row loads it into the entry boxes through ListView1Action and enables Save
' and Delete, while Add inserts a new row for the typed date. Dates are shown with 543 added to
' the year and stored with 543 subtracted; deletion only sets STATUS_AF to '8', which the n_va and
' m_person reads here exclude. Other forms share state with this one through program-wide values
' such as pPID, hHID, vName and vPSEARCH, set or read around each modal ShowDialog.
Imports System.IO
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Imaging
Public Class frmVA_VOLA

    ''' <summary>
    ''' CID of the current person. Each lookup sets it from the raw m_person column before calling
    ''' SearchData, which queries by it and then replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' ROWID of the n_va row last picked in ListView1. cmdSave and cmdDel update only the row with
    ''' this ROWID, so a list click must set it before either button does anything useful.
    ''' </summary>
    Dim tmpRowID As String = ""
    Dim tmpDATE_SERV As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so that txtCID_Leave skips its own lookup. Nothing in
    ''' this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False

    ''' <summary>
    ''' Person details kept by SearchData: tmpSex picks the default picture in ShowImage, and
    ''' tmpAge, tmpAgeM and tmpAgeD hold the computed years, months and days.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Village of the loaded person's household; HomeSearch lists volunteers for this value, and it
    ''' is still empty when the form first loads.
    ''' </summary>
    Dim tmpVillage As String = ""

    ''' <summary>
    ''' F12 resets the whole form and puts the cursor in the search box that vPSEARCH names ('1'
    ''' PID, '2' HN, '3' CID, '4' name); any other value leaves focus where it was.
    ''' </summary>
    Private Sub frmVA_VOLA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ClearData()
                ClearData2()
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

    Private Sub frmVA_VOLA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' ROWID and DATE_SERV have width 0, so they stay hidden while still holding item text and
        ' sub-item 1. ListView1Action reads ROWID from sub-item 0, and DisplayData must add
        ' sub-items in this same column order.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("ตาขวา", 80, HorizontalAlignment.Center)
            .Columns.Add("ตาซ้าย", 80, HorizontalAlignment.Center)
            .Columns.Add("อสม.ที่ตรวจ", 200, HorizontalAlignment.Left)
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
        ' At load tmpVillage is still empty, so the volunteer list starts with whatever matches an
        ' empty VILLAGE; with no match cboVHID stays unbound.
        HomeSearch()
        ' The server time is read as 14 digits in yyyyMMddHHmmss form, and the two Substring calls
        ' just rejoin its first 14 characters. The year is kept as the server gives it, with no
        ' 543 shift, so the box shows today in the same year form the user types and cmdAdd later
        ' converts.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Empties only the person panel. The picture, address label, volunteer combo and screening
    ''' boxes are left as they are.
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
    ''' Empties the three screening results, their radio buttons, the history list and the all-seen
    ''' checkbox, without touching the person panel or txtDATE_SERV.
    ''' </summary>
    Private Sub ClearData2()
        txtScreen_Status.Text = ""
        optStatus1.Checked = False
        optStatus0.Checked = False

        txtScreen_Right.Text = ""
        optRight1.Checked = False
        optRight0.Checked = False

        txtScreen_Left.Text = ""
        optLeft1.Checked = False
        optLeft0.Checked = False

        ListView1.Items.Clear()
        CheckBox1.Checked = False
    End Sub

    ''' <summary>
    ''' Enter with a PID looks the person up among rows whose STATUS_AF is not '8'. Exactly one
    ''' match loads it through SearchData, several matches only show an error, and none shows a
    ''' warning and clears the panel. Enter on an empty box moves to txtHN, so the search boxes
    ''' chain PID, HN, CID, then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then ' Enter
                If txtPID.Text <> "" Then
                    ' SqlText doubles quotes and backslashes so the typed PID can sit inside the
                    ' quoted literal of the WHERE text.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()

                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                    Exit Sub

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as txtPID_KeyDown but matching HN; an empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then ' Enter

                If txtHN.Text <> "" Then


                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()

                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the PID and HN searches, the CID is stripped of mask underscores and spaces and run
    ''' through Encode before the comparison, so the m_person CID column is matched in its encoded
    ''' form. The row's CID is kept in that form for SearchData's own query.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then ' Enter
                ' Marks that Enter handled this CID, so the Leave event that follows when focus
                ' moves does not query and prompt a second time.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person has this CID, answering Yes clears the person panel and
                        ' opens frmPersonAdd modally; nothing is reloaded here after that form
                        ' closes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" &
                              vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim enteredCid As String = ""
                            enteredCid = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim f As New frmPersonAdd
                            f.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    txtName.Select()
                    Exit Sub

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box, but only if Enter has not been used, so
    ''' tabbing out of a typed CID still loads the person.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If Not (tmpEnter) Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    Call SearchData()

                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " & _
                          "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim enteredCid As String = ""
                        enteredCid = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim f As New frmPersonAdd
                        f.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A name search runs only while the PID and CID boxes are empty and SearchForm is empty. It
    ''' hands the typed name to frmNameSearch through vName and, after the modal form closes, takes
    ''' the chosen person from pPID and looks it up like a PID search.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frmsearchname As New frmNameSearch
                        frmsearchname.ShowDialog()
                        ' vName is reset straight after the dialog so the next name search starts
                        ' clean; pPID keeps the value that SearchData gives it.
                        vName = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()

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
    ''' <summary>
    ''' Surname variant: passes both vLname and vName to frmNameSearch and clears vLname afterwards.
    ''' pPID is cleared only after a successful load or when nothing was chosen; after a failed
    ''' lookup it keeps the chosen value.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text

                        Dim frmsearchname As New frmNameSearch
                        frmsearchname.ShowDialog()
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
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the person whose m_person CID equals tmpCID into the panel and publishes the PID and
    ''' household id through pPID and hHID. It then refreshes the picture, address, volunteer list
    ''' and screening history. If no row matches, the form stays cleared by the two calls below.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Call ClearData2()

        Dim PRENAME As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")


        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' pPID and hHID are program-wide values that other forms read, and from here on they
            ' point at this person.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not (IsDBNull(ds.Tables(0).Rows(0)("HN"))) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0)("CID"))) Then
                ' Decode turns the stored CID into the text shown. tmpCID now holds that decoded
                ' text, which ShowImage also uses through txtCID to key m_image_person.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0)("PRENAME"))) Then
                PRENAME = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' The prefix code is turned into text by SELECT_NAME_PRENAME and placed directly
                ' before the first name, with no space added.
                PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(PRENAME)
            Else
                PRENAME = Nothing
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0)("NAME"))) Then
                txtName.Text = PRENAME & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0)("LNAME"))) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            ' Only '1' and '2' set a sex label; any other value leaves txtSex as ClearData left
            ' it, empty, though tmpSex still takes the value.
            If Not (IsDBNull(ds.Tables(0).Rows(0)("SEX"))) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is a yyyyMMdd string. 543 is added to its first four digits, so a stored year
            ' of 1990 becomes 2533, followed by the same month and day digits. Because & binds
            ' looser than +, the addition is done before the concatenation.
            If Not (IsDBNull(ds.Tables(0).Rows(0)("BIRTH"))) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then


                Dim dateText As String = CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                ' The parse uses the current culture's calendar, so the shifted year is expected
                ' to be read in that calendar. A birth that parses later than now gets the
                ' invalid-birth message instead of an age.
                Dim thaidate As Date = Date.ParseExact(dateText, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                If CheckDate(thaidate.ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = Date.ParseExact(dateText, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim birth As Date = Date.ParseExact(dateText, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    Dim Years As Int32 = 0
                    Dim Months As Int32 = 0
                    Dim Days As Int32 = 0
                    Dim RetStr As String = Nothing

                    If birth < Date.Now Then
                        Dim dtDoB As TimeSpan = Date.Now - birth

                        ' The elapsed TimeSpan is turned into a DateTime counted from 1 January of
                        ' year 1, so each part minus one gives the years, months and days. With
                        ' 400 days elapsed the DateTime falls on 5 February of year 2, giving 1
                        ' year, 1 month and 4 days.
                        Dim dtAge As DateTime = New DateTime(dtDoB.Ticks)
                        Years = dtAge.Year - 1
                        Months = dtAge.Month - 1

                        Days = dtAge.Day - 1

                        With txtAGE
                            .Text = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                            tmpAge = Years.ToString
                            tmpAgeM = Months.ToString
                            tmpAgeD = Days.ToString
                        End With
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"

                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                ' A null or empty BIRTH empties the birth box, and the age box keeps the empty
                ' text ClearData gave it.
                txtBIRTH.Text = Nothing

            End If

            ' With vImage '0', pictures come from files in the PicPer folder, tried in this order:
            ' PID.png, PID.jpg, CID.png, CID.jpg. If none exists, man.png is used for SEX '1' and
            ' woman.png for anything else. Any other vImage reads the picture from the database
            ' through ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If ds.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
            lblAddress.Text = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)
            ' The household row supplies the village. HomeSearch runs again only when that row is
            ' found; otherwise cboVHID keeps the previous village's list.
            Dim dsHome As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_home", "WHERE HID = '" & SqlText(hHID) & "' AND STATUS_AF <> '8' ")
            If dsHome.Tables(0).Rows.Count > 0 Then
                tmpVillage = dsHome.Tables(0).Rows(0)("VILLAGE")
                HomeSearch()
            End If

            ' Add becomes usable only once a person is loaded. The date box is then reset to today
            ' and focused so entry can start at once.
            cmdAdd.Enabled = True
            ShowData()
            txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtDATE_SERV.Select()
        End If


    End Sub
    ''' <summary>
    ''' Reads the IMG blob for the decoded CID from m_image_person and decodes it through a
    ''' MemoryStream. A blob that fails to decode is ignored and the previous picture stays. With no
    ''' row, the default picture follows tmpSex, which SearchData sets before it calls this method.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim arrImage() As Byte = CType(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim objStream As New MemoryStream(arrImage)
                Dim objImage As Image = Image.FromStream(objStream)
                PictureBox1.Image = objImage
                objStream.Close()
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
    ''' Rebuilds cboVHID as the list of volunteer candidates in tmpVillage: m_person rows with
    ''' VSTATUS '2' or VHVID '1' joined to their home, one row per PID, sorted by name and surname.
    ''' Each entry shows prefix, decoded name and surname, and its value is the PID, which txtVOLA
    ''' and the n_va VOLA column store.
    ''' </summary>
    Private Sub HomeSearch()
        Dim vdt As New DataTable
        Dim vds As New DataSet
        vdt.Clear()
        Dim col1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        vdt.Columns.Add(col1)
        vdt.Columns.Add(col2)

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,A.HID ", "m_person A JOIN m_home B ON(A.HID = B.HID) ", _
                                                     "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND B.VILLAGE = '" & SqlText(tmpVillage) & "'  GROUP BY PID ORDER BY NAME, LNAME ")

        ' With no matching rows the combo is not touched, so it keeps any list bound earlier.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim iDr As DataRow
            Dim iNewDr As DataRow
            For ix As Integer = 0 To ds.Tables(0).Rows.Count - 1
                iDr = ds.Tables(0).Rows(ix)
                iNewDr = vdt.NewRow
                iNewDr.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(iDr("PRENAME"))) & Decode(CStr(iDr("NAME"))) & " " & Decode(CStr(iDr("LNAME")))
                iNewDr.Item("FIELD2") = iDr.Item("PID")
                vdt.Rows.Add(iNewDr)
            Next
            vds.Tables.Add(vdt)
            With cboVHID
                .DataSource = vdt
                .DisplayMember = "FIELD1"
                .ValueMember = "FIELD2"
                ' Setting SelectedIndex to 0 shows the first volunteer but does not raise
                ' SelectionChangeCommitted, so txtVOLA is filled only when the user picks an entry
                ' or a history row is loaded.
                .SelectedIndex = 0
            End With

        End If
    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome returns its choice in pPID. An empty pPID leaves the form unchanged;
    ''' otherwise the chosen PID is looked up like a PID search.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmsearchHome As New frmSearchPersonFromHome

        frmsearchHome.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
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
        Else

        End If


    End Sub

    ''' <summary>
    ''' Enter checks the date in two steps: CheckDate on the typed text, then CheckDateToday on the
    ''' same date with 543 years removed, in yyyyMMdd form. Either failure clears the box, tints it
    ''' pink and keeps focus there. A blank box or a date that passes both checks moves on to
    ''' txtScreen_Status.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then

                    If Not (CheckDate(txtDATE_SERV.Text)) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    Dim tmpdate As Date
                    ' CDate reads the text with the current culture; a typed year of 2567 is then
                    ' checked as 2024.
                    tmpdate = CDate(txtDATE_SERV.Text)
                    Dim tmp1 As Date
                    tmp1 = tmpdate.AddYears(-543)

                    If Not (CheckDateToday(tmp1.ToString("yyyyMMdd"))) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                End If
                txtScreen_Status.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two checks when focus leaves. On failure focus is not forced back, so the user
    ''' can move on with an empty pink box; cmdAdd and cmdSave then stop on the empty date.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave

        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then

            If Not (CheckDate(txtDATE_SERV.Text)) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            End If

            Dim tmpdate As Date
            tmpdate = CDate(txtDATE_SERV.Text)
            Dim tmp1 As Date
            tmp1 = tmpdate.AddYears(-543)
            If Not (CheckDateToday(tmp1.ToString("yyyyMMdd"))) Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink

            Else
            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' Copies the picker's value as dd/MM/yyyy, with the year written in the current culture's
    ''' calendar.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' SelectedValue is the PID held in HomeSearch's FIELD2 column. Besides loading a history row,
    ''' this is the only path in the form that fills txtVOLA.
    ''' </summary>
    Private Sub cboVHID_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVHID.SelectionChangeCommitted
        txtVOLA.Text = cboVHID.SelectedValue
    End Sub

    ''' <summary>
    ''' Ticking marks the check as done and both eyes as seen by setting all three boxes and their
    ''' '1' radio buttons. Unticking clears all three boxes and both radio buttons of each pair.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then

            txtScreen_Status.Text = "1"
            optStatus1.Checked = True

            txtScreen_Right.Text = "1"
            optRight1.Checked = True

            txtScreen_Left.Text = "1"
            optLeft1.Checked = True
        Else
            txtScreen_Status.Text = ""
            optStatus1.Checked = False
            optStatus0.Checked = False

            txtScreen_Right.Text = ""
            optRight0.Checked = False
            optRight1.Checked = False

            txtScreen_Left.Text = ""
            optLeft0.Checked = False
            optLeft1.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Accepts only '1' or '0'. Either checks the matching radio button and Enter moves on to the
    ''' right-eye box. Any other text shows an error and keeps focus, and an empty or mask-only box
    ''' does nothing.
    ''' </summary>
    Private Sub txtScreen_Status_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScreen_Status.KeyDown
        If e.KeyCode = Keys.Enter Then ' Enter
            If txtScreen_Status.Text.Replace("_", "") <> "" Then
                If txtScreen_Status.Text = "1" Or txtScreen_Status.Text = "0" Then
                    Select Case txtScreen_Status.Text
                        Case "1"
                            optStatus1.Checked = True
                        Case "0"
                            optStatus0.Checked = True
                    End Select
                    txtScreen_Right.Select()
                Else
                    MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtScreen_Status.Select()
                End If
            Else
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' On leaving, valid text checks its radio button and moves on. Invalid text pulls focus back,
    ''' and an empty box also passes focus to the right-eye box through the last line.
    ''' </summary>
    Private Sub txtScreen_Status_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScreen_Status.Leave
        If txtScreen_Status.Text.Replace("_", "") <> "" Then
            If txtScreen_Status.Text = "1" Or txtScreen_Status.Text = "0" Then
                Select Case txtScreen_Status.Text
                    Case "1"
                        optStatus1.Checked = True
                    Case "0"
                        optStatus0.Checked = True
                End Select
                txtScreen_Right.Select()
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Status.Select()
                Exit Sub
            End If
        End If
        txtScreen_Right.Select()
    End Sub

    ''' <summary>
    ''' Right-eye result, same rules as the check result; Enter on '1' or '0' moves on to the
    ''' left-eye box.
    ''' </summary>
    Private Sub txtScreen_Right_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScreen_Right.KeyDown
        If e.KeyCode = Keys.Enter Then ' Enter
            If txtScreen_Right.Text.Replace("_", "") <> "" Then
                If txtScreen_Right.Text = "1" Or txtScreen_Right.Text = "0" Then
                    Select Case txtScreen_Right.Text
                        Case "1"
                            optRight1.Checked = True
                        Case "0"
                            optRight0.Checked = True
                    End Select
                    txtScreen_Left.Select()
                Else
                    MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtScreen_Right.Select()
                End If
            Else
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' On leaving, valid text checks its radio button and moves on to the left eye, and invalid
    ''' text pulls focus back. An empty box lets focus go wherever the user sent it.
    ''' </summary>
    Private Sub txtScreen_Right_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScreen_Right.Leave
        If txtScreen_Right.Text.Replace("_", "") <> "" Then
            If txtScreen_Right.Text = "1" Or txtScreen_Right.Text = "0" Then
                Select Case txtScreen_Right.Text
                    Case "1"
                        optRight1.Checked = True
                    Case "0"
                        optRight0.Checked = True
                End Select

                txtScreen_Left.Select()
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Right.Select()

            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Left-eye result. Enter on a valid value checks the radio button but keeps focus in this same
    ''' box; moving on happens in the Leave handler.
    ''' </summary>
    Private Sub txtScreen_Left_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScreen_Left.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtScreen_Left.Text.Replace("_", "") <> "" Then
                If txtScreen_Left.Text = "1" Or txtScreen_Left.Text = "0" Then
                    Select Case txtScreen_Left.Text
                        Case "1"
                            optLeft1.Checked = True
                        Case "0"
                            optLeft0.Checked = True
                    End Select

                    txtScreen_Left.Select()

                Else
                    MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtScreen_Left.Select()
                End If
            Else
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Valid text moves focus to cmdAdd, so the record can be added with the next key press.
    ''' Invalid text shows the error and pulls focus back.
    ''' </summary>
    Private Sub txtScreen_Left_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScreen_Left.Leave
        If txtScreen_Left.Text.Replace("_", "") <> "" Then

            If txtScreen_Left.Text = "1" Or txtScreen_Left.Text = "0" Then
                Select Case txtScreen_Left.Text
                    Case "1"
                        optLeft1.Checked = True
                    Case "0"
                        optLeft0.Checked = True
                End Select
                cmdAdd.Focus()

            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Left.Select()
            End If

        Else

        End If
    End Sub
    ''' <summary>
    ''' Inserts a new n_va row for the loaded person. It first checks that the person exists, that a
    ''' date is entered and that the check result is set; when the result is '1', both eye results
    ''' must also be set, while '0' lets them stay empty. A second live row for the same PID and
    ''' date is refused.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        If ModEnCrypt.CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่สำรวจก่อน!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtScreen_Status.Text.Replace("_", "") = "" Then
            MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtScreen_Status.Select()
            Exit Sub
        End If

        If txtScreen_Status.Text = "1" Then
            If txtScreen_Right.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Right.Select()
                Exit Sub
            End If
            If txtScreen_Left.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Left.Select()
                Exit Sub
            End If
        End If


        Dim DATE_SERV As String = Nothing

        Dim tmpdate As Date
        ' CDate reads the box with the current culture, and the year is lowered by 543 for
        ' storage, so a typed year of 2567 is saved as 2024 at the start of DATE_SERV.
        tmpdate = CDate(txtDATE_SERV.Text)

        DATE_SERV = tmpdate.ToString("yyyyMMdd")
        DATE_SERV = CDbl(DATE_SERV.ToString.Substring(0, 4)) - 543 & DATE_SERV.ToString.Substring(4, 4)

        Dim SCREEN_STATUS, SCREEN_LEFT_EYE, SCREEN_RIGHT_EYE, VHID As String
        SCREEN_STATUS = txtScreen_Status.Text   '1 ตรวจ 0 ตรวจไม่ได้
        ' The variable named for the left eye takes the right-eye box and is written to SCREEN_RT;
        ' the other is written to SCREEN_LT, which matches how DisplayData and ListView1Action
        ' read the columns back.
        SCREEN_LEFT_EYE = txtScreen_Right.Text.Replace("_", "") '1 เห็น 0 ไม่เห็น
        SCREEN_RIGHT_EYE = txtScreen_Left.Text.Replace("_", "") '1 เห็น 0 ไม่เห็น
        VHID = txtVOLA.Text
        ' D_UPDATE is the 14-digit server time with its leading year lowered by 543, so a leading
        ' 2567 becomes 2024 and the other ten digits stay as they are.
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The duplicate check skips rows with STATUS_AF '8', so a date whose row was deleted can
        ' be entered again.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_va",
                                                    "WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & DATE_SERV & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If
        ' New rows carry the site code vHcode, the current user and STATUS_AF '1'; no ROWID is
        ' given in this insert.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_va (HOSPCODE,PID,DATE_SERV,SCREEN_STATUS,SCREEN_RT,SCREEN_LT,VOLA,D_UPDATE,USER_REC,STATUS_AF)",
                            "'" & ModVariable.vHcode &
                            "','" & SqlText(txtPID.Text) &
                             "','" & DATE_SERV &
                             "','" & SCREEN_STATUS &
                             "','" & SCREEN_LEFT_EYE &
                             "','" & SCREEN_RIGHT_EYE &
                             "','" & SqlText(VHID) &
                             "','" & D_UPDATE &
                             "','" & vUSERID &
                             "','1'")
        ' After the insert only Add stays enabled, the entry boxes are cleared and the history
        ' list is reloaded, so the new row appears.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        Call ShowData()

    End Sub

    ''' <summary>
    ''' Reloads the person's n_va rows that are not deleted, newest date first, for the PID in
    ''' txtPID, and fills the list and the count label. The count uses thousands separators, so 1234
    ''' shows as 1,234. In both branches only Add stays enabled, since no row is selected after a
    ''' reload.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_va", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False

        Else
            ' With no rows the list is not cleared here; every caller has already emptied it
            ' through ClearData2.
            Label2.Text = "จำนวน 0 รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Turns each n_va row into a list item whose text is ROWID. The sub-items follow in order: the
    ''' hidden raw DATE_SERV, the date shown as d MMM yyyy with 543 added to the year, the check
    ''' result, right eye, left eye, and the volunteer's name looked up from VOLA.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strCol() As String = Nothing
        Dim iDr As DataRow ' DataRow
        Dim ListItem As ListViewItem
        Dim ic As String
        Dim strStatus As String = ""
        Dim strYear As String
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                iDr = ds.Tables(0).Rows(i)
                ListItem = ListView1.Items.Add(iDr("ROWID"))
                If iDr("DATE_SERV") <> "" Then
                    ListItem.SubItems.Add(iDr("DATE_SERV"))
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(iDr("DATE_SERV").ToString.Substring(0, 4)) + 543 & iDr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ListItem = ListView1.Items.Add("")
                    ListItem.SubItems.Add("")
                End If

                ' Result codes are shown as words: '1' and '0' for the check, and the same pair
                ' for each eye as seen or not seen; a null column adds an empty cell to keep the
                ' columns aligned.
                If Not IsDBNull(iDr("SCREEN_STATUS")) Then       '1 ตรวจ 0 ตรวจไม่ได้
                    ic = iDr("SCREEN_STATUS")
                    If ic = "1" Then
                        ListItem.SubItems.Add("ตรวจ")
                    ElseIf ic = "0" Then
                        ListItem.SubItems.Add("ตรวจไม่ได้")
                    End If
                Else
                    ListItem.SubItems.Add("")
                End If

                If Not IsDBNull(iDr("SCREEN_RT")) Then       'ตาขวา
                    ic = iDr("SCREEN_RT")
                    If ic = "1" Then
                        ListItem.SubItems.Add("เห็น")
                    ElseIf ic = "0" Then
                        ListItem.SubItems.Add("ไม่เห็น")
                    End If
                Else
                    ListItem.SubItems.Add("")
                End If

                If Not IsDBNull(iDr("SCREEN_LT")) Then       'ตาซ้าย
                    ic = iDr("SCREEN_LT")
                    If ic = "1" Then
                        ListItem.SubItems.Add("เห็น")
                    ElseIf ic = "0" Then
                        ListItem.SubItems.Add("ไม่เห็น")
                    End If
                Else
                    ListItem.SubItems.Add("")
                End If

                ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(iDr("VOLA")))
                ' Every even-indexed row is tinted so that alternate rows stand apart.
                If ListItem.Index Mod 2 = 0 Then
                    ListItem.BackColor = Color.MintCream
                End If
            Next i
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Takes the ROWID from the selected item (the last one when several are selected), reloads
    ''' that n_va row and fills the date, volunteer and the three results. Any result other than '1'
    ''' checks the '0' radio button. Save and Delete are enabled afterwards in every case.
    ''' </summary>
    Private Sub ListView1Action()

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim ListItem As ListViewItem
            ListItem = ListView1.SelectedItems(i)

            tmpRowID = ListItem.SubItems(0).Text ' ROWID
        Next

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_va", " WHERE ROWID = '" & SqlText(tmpRowID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' DATE_SERV is stored with a lowered year, so 543 is added back before the box shows
            ' it as dd/MM/yyyy, the form that cmdSave reads again.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtVOLA.Text = ds.Tables(0).Rows(0)("VOLA")
            ' Selects the combo entry whose value is this PID, which works when the volunteer is
            ' in the village list currently loaded.
            cboVHID.SelectedValue = txtVOLA.Text

            txtScreen_Status.Text = ds.Tables(0).Rows(0)("SCREEN_STATUS")
            If txtScreen_Status.Text = "1" Then
                optStatus1.Checked = True
            Else
                optStatus0.Checked = True
            End If
            txtScreen_Right.Text = ds.Tables(0).Rows(0)("SCREEN_RT")
            If txtScreen_Right.Text = "1" Then
                optRight1.Checked = True
            Else
                optRight0.Checked = True

            End If

            txtScreen_Left.Text = ds.Tables(0).Rows(0)("SCREEN_LT")
            If txtScreen_Left.Text = "1" Then
                optLeft1.Checked = True
            Else
                optLeft0.Checked = True
            End If

        End If
        cmdSave.Enabled = True
        cmdDel.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates the row in tmpRowID after the same checks and conversions as cmdAdd. The update
    ''' writes the results, volunteer, D_UPDATE and user but not DATE_SERV, so editing the date box
    ''' does not move the row to another date and no duplicate-date check is made.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If ModEnCrypt.CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่สำรวจก่อน!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtScreen_Status.Text.Replace("_", "") = "" Then
            MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtScreen_Status.Select()
            Exit Sub
        End If

        If txtScreen_Status.Text = "1" Then
            If txtScreen_Right.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtScreen_Right.Select()
                Exit Sub
            End If

            If txtScreen_Left.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!! ", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtScreen_Left.Select()
                Exit Sub
            End If
        End If

        Dim DATE_SERV As String = Nothing

        Dim tmpdate As Date
        tmpdate = CDate(txtDATE_SERV.Text)

        DATE_SERV = tmpdate.ToString("yyyyMMdd")
        DATE_SERV = CDbl(DATE_SERV.ToString.Substring(0, 4)) - 543 & DATE_SERV.ToString.Substring(4, 4)

        Dim SCREEN_STATUS, SCREEN_LEFT_EYE, SCREEN_RIGHT_EYE, VHID As String
        SCREEN_STATUS = txtScreen_Status.Text   '' 1 = ตรวจได้, 0 = ตรวจไม่ได้
        SCREEN_LEFT_EYE = txtScreen_Right.Text.Replace("_", "")  ' 1 เห็น 0 ไม่เห็น
        SCREEN_RIGHT_EYE = txtScreen_Left.Text.Replace("_", "") ' 1 เห็น 0 ไม่เห็น
        VHID = txtVOLA.Text
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The right-eye box goes to SCREEN_RT and the left-eye box to SCREEN_LT, the same mapping
        ' the insert uses.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_va",
                                "SCREEN_STATUS = '" & SCREEN_STATUS &
                                "',SCREEN_RT = '" & SCREEN_LEFT_EYE &
                                "',SCREEN_LT = '" & SCREEN_RIGHT_EYE &
                                 "',VOLA = '" & SqlText(VHID) &
                                 "',D_UPDATE = '" & D_UPDATE &
                                    "',USER_REC = '" & vUSERID & "' ",
                                    "ROWID = '" & SqlText(tmpRowID) & "'")


        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Deletion is soft: after confirmation, the row in tmpRowID gets STATUS_AF '8' along with the
    ''' update time and user, and every n_va read in this form then skips it. Answering No leaves
    ''' the buttons and list as they were.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? " _
                           & "กด Yes หากต้องการลบ " _
                           & "กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_va",
                                " STATUS_AF = '8', D_UPDATE = '" & D_UPDATE &
                                        "',USER_REC = '" & vUSERID & "' ",
                                        "ROWID = '" & SqlText(tmpRowID) & "'")

        End If


        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        Call ClearData2()
        Call ShowData()
    End Sub

    ''' <summary>
    ''' The radio buttons write their code into the text boxes, because cmdAdd, cmdSave and the
    ''' CheckBox logic read the text boxes, not the buttons.
    ''' </summary>
    Private Sub optStatus1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatus1.Click
        txtScreen_Status.Text = "1"
    End Sub

    Private Sub optStatus0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatus0.Click
        txtScreen_Status.Text = "0"
    End Sub

    Private Sub optRight1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRight1.Click
        txtScreen_Right.Text = "1"
    End Sub

    Private Sub optRight0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRight0.Click
        txtScreen_Right.Text = "0"
    End Sub
    Private Sub optLeft1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLeft1.Click
        txtScreen_Left.Text = "1"
    End Sub

    Private Sub optLeft0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLeft0.Click
        txtScreen_Left.Text = "0"
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd for the loaded person by passing the PID through pPID and clears pPID
    ''' afterwards. The person panel is not refreshed when the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            pPID = txtPID.Text
            Dim frm As New frmPersonAdd
            frm.ShowDialog()
            pPID = ""
        End If

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and single quotes, so
    ''' a'b becomes a''b and a\b becomes a\\b; Nothing gives an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
