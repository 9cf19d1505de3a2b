' Lets a user find one person by PID, HN, citizen ID or name. It shows that person's details and
' photo, and lists their depression screening visits with the 2Q answers and the summed 9Q score.
' Every lookup path puts the CID value stored in m_person into tmpCID and calls SearchData.
' SearchData clears the fields, fills them from m_person, loads the picture and then calls
' ShowDataPID, which rebuilds the list through DisplayData. Clicking a row copies its hidden SEQ,
' DATE_SERV and provider values into fields. The edit button or a double-click passes them to
' frmDepressForm through shared variables, and the list is reloaded when that dialog closes.
Imports System.IO
Imports MySql.Data.MySqlClient
Public Class frmDepressEdit
    ''' <summary>
    ''' Before SearchData runs, this holds the CID exactly as stored in m_person (the encoded form).
    ''' SearchData then replaces it with the decoded text.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Filled by ListView1Action from the clicked row. tmpDATE_SERV keeps the raw yyyyMMdd text
    ''' from hidden column 8, and tmpPROVIDER keeps the code from hidden column 14.
    ''' </summary>
    Dim tmpPID As String = ""
    Dim tmpSEQ As String = ""
    Dim tmpDATE_SERV As String = ""
    Dim tmpPROVIDER As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in the CID box so that txtCID_Leave skips its own lookup. Nothing
    ''' in this form sets it back to False, so every later Leave event skips the lookup too.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw sex code from m_person ("1" or "2"). ShowImage uses it to pick the default picture when
    ''' no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Age parts computed by SearchData, kept as strings.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' Builds the fifteen list columns. The zero-width columns carry raw values that
    ''' ListView1Action reads back by index. If pPID is already set when the form opens, that person
    ''' is loaded at once and the search controls are locked.
    ''' </summary>
    Private Sub frmDepressEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdEdit.Enabled = False

        With ListView1
            ' Column order must match the order in which DisplayData adds sub-items, and the
            ' indexes read in ListView1Action: 1 SEQ, 2 PID, 8 raw DATE_SERV, 14 provider code.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("Q1", 60, HorizontalAlignment.Center)
            .Columns.Add("Q2", 60, HorizontalAlignment.Center)
            .Columns.Add("9Q", 60, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' pPID is a shared variable. A non-empty value here means the caller chose the person
        ' before opening this form.
        If pPID <> "" Then
            txtPID.Text = pPID

            Dim sData As DataSet
            ' Every person lookup in this form excludes rows whose STATUS_AF is '8'.
            sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            ' Exactly one row loads the person. More than one row shows an error and loads
            ' nothing. No row shows a warning, clears the fields and returns before the controls
            ' below are locked.
            If sData.Tables(0).Rows.Count = 1 Then
                tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf sData.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call ClearData()
                Exit Sub
            End If
            ' With a preset person, the search group and the home search are disabled so the user
            ' stays on that person.
            GroupBox2.Enabled = False
            cmdEdit.Enabled = False
            cmdSearhFromHome.Enabled = False
        Else

        End If
    End Sub

    ''' <summary>
    ''' Enter with an empty PID moves focus to the HN box. Together with the HN handler, this lets
    ''' Enter walk the boxes in the order PID, HN, CID, name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim sData As DataSet
                    ' Doubles backslashes and single quotes inline, the same way EscapeSqlText
                    ' does.
                    sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")
                    If sData.Tables(0).Rows.Count = 1 Then
                        tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf sData.Tables(0).Rows.Count > 1 Then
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
    ''' Same pattern as the PID search, matched on HN. An empty HN moves focus to the CID box.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim sData As DataSet
                    sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
                    If sData.Tables(0).Rows.Count = 1 Then
                        tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf sData.Tables(0).Rows.Count > 1 Then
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
    ''' The CID box contains mask placeholders, so underscores and spaces are stripped before the
    ''' empty check and before the lookup. Any exception in this handler is swallowed without a
    ''' message.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Set before the lookup because a message box or dialog opened below can move
                ' focus away and raise txtCID_Leave.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()

                Else
                    ' m_person stores CID in its ModEnCrypt.Encode form, so the typed digits are
                    ' encoded and compared with the stored value. Only the CID column is fetched
                    ' here; SearchData reads the full row afterwards.
                    Dim sData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If sData.Tables(0).Rows.Count = 1 Then
                        tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf sData.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' With no match, the user can choose to add a person. Yes clears the
                        ' fields, sets tmpAdd and opens frmPersonAdd modally. No returns with
                        ' nothing changed.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim sCID As String = ""
                            sCID = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            Dim frmPersonAdd As New frmPersonAdd
                            frmPersonAdd.ShowDialog()
                        Else : Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Covers the case where the user leaves the CID box without pressing Enter. It runs the same
    ''' lookup and add offer, unless tmpEnter is already True.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim sData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If sData.Tables(0).Rows.Count = 1 Then
                    tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf sData.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim sCID As String = ""
                        sCID = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        Dim frmPersonAdd As New frmPersonAdd
                        frmPersonAdd.ShowDialog()
                    Else : Exit Sub
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name search runs only when PID and CID are empty and the shared SearchForm is empty. The
    ''' typed name goes to frmNameSearch through vName. pPID is read after the dialog closes, so the
    ''' dialog is expected to leave the chosen person's PID there.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frmNameSearch As New frmNameSearch
                        frmNameSearch.ShowDialog()
                        ' vName is cleared after the dialog so the text does not carry into later
                        ' searches.
                        vName = ""
                        If pPID <> "" Then
                            Dim sData As DataSet
                            sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If sData.Tables(0).Rows.Count = 1 Then
                                tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
                            ElseIf sData.Tables(0).Rows.Count > 1 Then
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
    ''' Same flow as the first-name search, but it passes both vName and vLname to frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frmNameSearch As New frmNameSearch
                        frmNameSearch.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim sData As DataSet
                            sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If sData.Tables(0).Rows.Count = 1 Then
                                tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
                            ElseIf sData.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Reached only when pPID was empty or exactly one row was found, because
                        ' the other branches exit first. It clears the shared PID after the person
                        ' is loaded.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID is in tmpCID into the detail boxes, computes the age,
    ''' shows the photo and refreshes the screening list. If no row matches, it leaves the form
    ''' cleared and returns.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Dim BIRTHDAY As String = ""
        ' tmpCID must hold the stored (encoded) value here. Each caller sets it from a row's CID
        ' column.
        Dim sData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If sData.Tables(0).Rows.Count > 0 Then
            Dim DateString As String
            Dim dtNow As DateTime
            Dim Cyear, CMonth, Cday As Integer
            Dim ComingSoon As String
            txtPID.Text = sData.Tables(0).Rows(0).Item("PID").ToString
            ' pPID and hHID are shared. ShowDataPID queries with pPID, so it must be updated
            ' before the list is loaded.
            pPID = txtPID.Text
            hHID = sData.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = sData.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("CID")) Then
                ' From here on, tmpCID holds decoded text. Another SearchData call would therefore
                ' need tmpCID set again from the table.
                txtCID.Text = ModEnCrypt.Decode(sData.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("PRENAME")) Then
                ' BIRTHDAY holds the prename code, turned into its title text by
                ' SELECT_NAME_PRENAME and then placed in front of the first name.
                BIRTHDAY = sData.Tables(0).Rows(0).Item("PRENAME").ToString
                BIRTHDAY = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(BIRTHDAY)
            Else
                BIRTHDAY = Nothing
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = BIRTHDAY & ModEnCrypt.Decode(sData.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(sData.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("SEX")) Then

                tmpSex = sData.Tables(0).Rows(0).Item("SEX").ToString
                ' ClearData does not clear txtSex. A code other than "1" or "2" therefore leaves
                ' the previous person's value in the box.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If Not IsDBNull(sData.Tables(0).Rows(0).Item("BIRTH")) And sData.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is expected as 8-digit yyyyMMdd. 543 is added to the first four digits:
                ' "19900115" becomes 1990+543=2533, giving "25330115". Text shorter than 8
                ' characters throws in Substring.
                DateString = CDbl(sData.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & sData.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                ' ParseExact reads the year through the current culture's calendar. The shifted
                ' year gives the real birth date only when that calendar is the Thai Buddhist
                ' calendar.
                Dim NewDate As DateTime = Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(NewDate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    dtNow = DateTime.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Cyear = 0
                    CMonth = 0
                    Cday = 0
                    ComingSoon = Nothing
                    ' อายุ 
                    If dtNow < Date.Now Then
                        ' Subtracting gives a TimeSpan, and new DateTime(ticks) counts it forward
                        ' from 1 January of year 1. Subtracting one from year, month and day gives
                        ' the elapsed parts. A span of 400 days lands on 5 February of year 2,
                        ' shown as 1 year 1 month 4 days.
                        Dim DateDiff As TimeSpan = DateTime.Now - dtNow
                        Dim NewAge As DateTime = New DateTime(DateDiff.Ticks)
                        Cyear = NewAge.Year - 1
                        CMonth = NewAge.Month - 1
                        Cday = NewAge.Day - 1
                        txtAGE.Text = Cyear.ToString & " ปี " & CMonth.ToString & " เดือน " & Cday.ToString & " วัน "
                        tmpAge = Cyear.ToString
                        tmpAgeM = CMonth.ToString
                        tmpAgeD = Cday.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' When vImage is "0", the photo comes from files in the PicPer folder. The order tried
            ' is PID.png, PID.jpg, CID.png, CID.jpg, and then man.png for sex "1" or woman.png
            ' otherwise. Any other vImage value reads the image from the database through
            ' ShowImage.
            If vImage = "0" Then
                If IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If sData.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")

                    End If
                End If
            Else
                Call ShowImage()
            End If
            ' The screening list is rebuilt last, after pPID has been set for this person.
            Call ShowDataPID()
        Else
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Reads the IMG blob for the decoded CID shown in txtCID from m_image_person. If decoding the
    ''' bytes fails, the error is swallowed and the previous picture stays. With no row, the default
    ''' picture for tmpSex is shown.
    ''' </summary>
    Private Sub ShowImage()

        Dim bm As Image
        Dim sData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSqlText(txtCID.Text) & "'")
        If sData.Tables(0).Rows.Count > 0 Then
            Try
                Dim bytes As Byte() = DirectCast(sData.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim stream As New MemoryStream(bytes)
                bm = Image.FromStream(stream)
                PictureBox1.Image = bm
                stream.Close()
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
    ''' Clears only the text boxes. The sex box, picture, list and count label keep their values
    ''' until the next load overwrites them.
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
    ''' Builds a quoted SQL literal body: backslashes are doubled for MySQL, then single quotes are
    ''' doubled. For example, a\b'c becomes a\\b''c. Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Lists the screening visits for pPID, newest DATE_SERV first, and shows how many there are.
    ''' With no visits, the list is emptied and the count reads 0.
    ''' </summary>
    Private Sub ShowDataPID()
        ' IFNULL keeps depression rows whose STATUS_AF is NULL, while rows marked '8' in either
        ' table are left out.
        Dim sData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_person A JOIN n_depression B ON(A.PID = B.PID)", "WHERE A.PID = '" & EscapeSqlText(pPID) & "' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  ORDER BY DATE_SERV DESC ")
        If sData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(sData)
            ' The "#,##0" format groups thousands, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & sData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Turns each joined row into one list item, adding exactly one sub-item per column in header
    ''' order, including the fallback branches. Every null or error branch still adds its cell, so
    ''' later columns stay aligned.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrayData() As String = Nothing
        Dim drs As System.Data.DataRow

        Dim COMPANY_NAME As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds repainting while many items are added; EndUpdate after the loop
            ' redraws once.
            ListView1.BeginUpdate()
            For rowIndex As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drs = ds.Tables(0).Rows(rowIndex)

                Dim lvwitmx As ListViewItem
                ' ROWID becomes the item text for column 0. Every later value is a sub-item.
                If Not IsDBNull(drs!ROWID) Then
                    lvwitmx = ListView1.Items.Add(drs!ROWID)
                Else
                    lvwitmx = ListView1.Items.Add("")
                End If


                If Not IsDBNull(drs!SEQ) Then
                    lvwitmx.SubItems.Add(drs!SEQ)
                Else
                    lvwitmx.SubItems.Add("")
                End If

                If Not IsDBNull(drs!PID) Then
                    lvwitmx.SubItems.Add(drs!PID)
                Else
                    lvwitmx.SubItems.Add("-")

                End If

                If Not IsDBNull(drs!HN) Then
                    lvwitmx.SubItems.Add(drs!HN)
                Else
                    lvwitmx.SubItems.Add("-")

                End If
                ' A CID that fails to decode puts an error text in the cell instead of stopping
                ' the whole list.
                If Not IsDBNull(drs!CID) Then
                    Try
                        lvwitmx.SubItems.Add(ModEnCrypt.Decode(drs!CID))
                    Catch ex As Exception
                        lvwitmx.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvwitmx.SubItems.Add("-")

                End If

                If Not IsDBNull(drs!PRENAME) Then
                    COMPANY_NAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drs!PRENAME)
                End If
                Try
                    lvwitmx.SubItems.Add(COMPANY_NAME & ModEnCrypt.Decode(drs!NAME) & " " & ModEnCrypt.Decode(drs!LNAME))
                Catch ex As Exception
                    lvwitmx.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                Dim DateString As String
                Dim dtNow As DateTime
                Dim Cyear, CMonth, Cday As Integer
                Dim ComingSoon As String
                If IsDBNull(drs!BIRTH) Then
                    lvwitmx.SubItems.Add("")
                    lvwitmx.SubItems.Add("")
                Else
                    ' Same era shift and culture-dependent parse as in SearchData. The birth and
                    ' age cells are always added as a pair.
                    DateString = CDbl(drs!BIRTH.ToString.Substring(0, 4)) + 543 & drs!BIRTH.ToString.Substring(4, 4)
                    Dim NewDate As DateTime = Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If ModEnCrypt.CheckDate(NewDate.ToString("dd/MM/yyyy")) = True Then
                        dtNow = DateTime.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Cyear = 0
                        CMonth = 0
                        Cday = 0
                        ComingSoon = Nothing
                        ' อายุ 
                        If dtNow < Date.Now Then
                            Dim DateDiff As TimeSpan = DateTime.Now - dtNow
                            Dim NewAge As DateTime = New DateTime(DateDiff.Ticks)
                            Cyear = NewAge.Year - 1
                            CMonth = NewAge.Month - 1
                            Cday = NewAge.Day - 1
                            ComingSoon = Cyear.ToString & " ปี " & CMonth.ToString & " เดือน " & Cday.ToString & " วัน "

                        Else
                            ComingSoon = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvwitmx.SubItems.Add(Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvwitmx.SubItems.Add(ComingSoon)
                    Else
                        lvwitmx.SubItems.Add("")
                        lvwitmx.SubItems.Add("")
                    End If
                End If

                ' The raw DATE_SERV goes to hidden column 8 for ListView1Action, and the formatted
                ' date goes to column 9. An empty string shows a "no data" text in place of a
                ' date.
                If Not IsDBNull(drs!DATE_SERV) Then
                    lvwitmx.SubItems.Add(drs!DATE_SERV)
                    If drs!DATE_SERV <> "" Then
                        lvwitmx.SubItems.Add(Date.ParseExact(CDbl(drs!DATE_SERV.ToString.Substring(0, 4)) + 543 & drs!DATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvwitmx.SubItems.Add("ไม่มีข้อมูล")
                    End If
                Else
                    lvwitmx.SubItems.Add("")
                    lvwitmx.SubItems.Add("")
                End If
                ' The 2Q answers map "1" to "มี" and "0" to "ไม่มี"; any other value gives an
                ' empty cell, and NULL gives "ไม่บันทึก".
                If IsDBNull(drs("2Q_1")) = False Then
                    If drs("2Q_1") = "1" Then
                        lvwitmx.SubItems.Add("มี")
                    ElseIf drs("2Q_1") = "0" Then
                        lvwitmx.SubItems.Add("ไม่มี")
                    Else
                        lvwitmx.SubItems.Add("")
                    End If
                Else
                    lvwitmx.SubItems.Add("ไม่บันทึก")

                End If
                If IsDBNull(drs("2Q_2")) = False Then
                    If drs("2Q_2") = "1" Then
                        lvwitmx.SubItems.Add("มี")
                    ElseIf drs("2Q_2") = "0" Then
                        lvwitmx.SubItems.Add("ไม่มี")
                    Else
                        lvwitmx.SubItems.Add("")
                    End If
                Else
                    lvwitmx.SubItems.Add("ไม่บันทึก")

                End If
                ' The 9Q cell is the sum of the nine item scores. For example, 1,2,0,3,1,0,2,1,0
                ' gives 10. A NULL in any item makes CInt throw, and the outer Catch handles it.
                lvwitmx.SubItems.Add(CStr(CInt(drs("9Q_1")) + CInt(drs("9Q_2")) + CInt(drs("9Q_3")) + CInt(drs("9Q_4")) + CInt(drs("9Q_5")) + CInt(drs("9Q_6")) + CInt(drs("9Q_7")) + CInt(drs("9Q_8")) + CInt(drs("9Q_9"))))
                ' Column 13 shows the provider name looked up from the code, and hidden column 14
                ' keeps the code for editing.
                If IsDBNull(drs!PROVIDER) = False Then
                    lvwitmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(drs!PROVIDER))
                    lvwitmx.SubItems.Add(drs!PROVIDER)
                Else
                    lvwitmx.SubItems.Add("ไม่บันทึก")
                    lvwitmx.SubItems.Add("ไม่บันทึก")
                End If



                ' Items at even indexes (0, 2, 4 and so on) get a tinted background to stripe the
                ' list.
                If (lvwitmx.Index Mod 2 = 0) Then
                    lvwitmx.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any exception shows an Error002 message and stops filling the remaining rows.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies SEQ, PID, raw DATE_SERV and provider code from the selected item into the form
    ''' fields. With several items selected, the last one wins. With none selected, the previous
    ''' values stay.
    ''' </summary>
    Private Sub ListView1Action()
        For item As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvwitem As ListViewItem = ListView1.SelectedItems(item)
            tmpSEQ = lvwitem.SubItems(1).Text
            tmpPID = lvwitem.SubItems(2).Text
            tmpDATE_SERV = lvwitem.SubItems(8).Text
            tmpPROVIDER = lvwitem.SubItems(14).Text
        Next item
        ' Editing is allowed only when a SEQ was captured, because frmDepressForm receives that
        ' value.
        If tmpSEQ <> "" Then
            cmdEdit.Enabled = True
        Else
            cmdEdit.Enabled = False
        End If

    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Hands the selected visit to frmDepressForm through the shared sSEQ, sDATE_SERV and
    ''' sPROCED_CODE. After the dialog closes, the list is reloaded and the shared values are
    ''' cleared so they don't leak into the next open.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        sSEQ = tmpSEQ
        ' The raw date is era-shifted and reformatted. "20230305" becomes "25660305", which is
        ' parsed and shown as 05/03/ followed by the year as the current culture formats it.
        sDATE_SERV = Date.ParseExact(CDbl(tmpDATE_SERV.ToString.Substring(0, 4)) + 543 & tmpDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        sPROCED_CODE = tmpPROVIDER
        Dim frmDepressForm As New frmDepressForm
        frmDepressForm.ShowDialog()
        Call ShowDataPID()
        sSEQ = ""
        sDATE_SERV = ""
        sPROCED_CODE = ""
    End Sub

    ''' <summary>
    ''' Same hand-off as a double-click. It is enabled only after ListView1Action has captured a
    ''' SEQ.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        sSEQ = tmpSEQ
        sDATE_SERV = Date.ParseExact(CDbl(tmpDATE_SERV.ToString.Substring(0, 4)) + 543 & tmpDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        sPROCED_CODE = tmpPROVIDER
        Dim frmDepressForm As New frmDepressForm
        frmDepressForm.ShowDialog()
        Call ShowDataPID()
        sSEQ = ""
        sDATE_SERV = ""
        sPROCED_CODE = ""
    End Sub

    ''' <summary>
    ''' Opens the person form modally without setting tmpAdd or any shared value here.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        Dim frmPersonAdd As New frmPersonAdd
        frmPersonAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the home-search dialog closes, pPID is read as the chosen person. The same one-row,
    ''' many-rows, no-row handling as the other searches then applies; an empty pPID does nothing.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearchPersonFromHome As New frmSearchPersonFromHome
        frmSearchPersonFromHome.ShowDialog()
        If pPID <> "" Then
            Dim sData As DataSet
            sData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If sData.Tables(0).Rows.Count = 1 Then
                tmpCID = sData.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf sData.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub


End Class
