' Loads one person's record into the visit form and drives keyboard entry of the chief complaint
' and vital signs. SearchData looks the person up by the ID number in tmpCID, fills the header
' fields, age, area label and photo, and stores values such as pPID, tmpSex and tmpAge in
' form-level fields that other handlers read. The chief complaint box offers prefix matches from
' at_chiefcomp in ListView14. Pressing Enter moves focus along chief complaint, temperature,
' systolic, diastolic and pulse, and each field is checked before focus moves on.
Imports System.Globalization
Imports System.IO

Partial Public Class frmQueueService
    Inherits Form

    ''' <summary>
    ''' Builds a literal for the quoted SQL strings below by doubling backslashes and single quotes,
    ''' so O'Neil becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlEscape(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads tmpCID, which callers such as cmdSearchHome_Click set first. tmpCID must hold the CID
    ''' as stored, because it is compared unchanged while the displayed CID goes through Decode.
    ''' Only the first matching row is used, and nothing below runs when no row matches.
    ''' </summary>
    Private Sub SearchData()
        ' เช็คจากเลขที่บัตรประชาชน
        ClearData()

        Dim rsPerson As DataSet
        Dim title As String = ""

        ' Stays 0 unless a valid past birth date is found, which also decides the height lookup at
        ' the end.
        Dim ys As Integer = 0

        rsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlEscape(tmpCID) & "' AND STATUS_AF <> '8' ")

        If rsPerson.Tables(0).Rows.Count > 0 Then

            cmdLAB.Enabled = True
            cmdDetail.Enabled = True

            cmdAddPerson.Enabled = False
            Button1.Enabled = True

            txtPID.Text = rsPerson.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            ' pPID and hHID are form-level fields that later queries in this method read.
            hHID = rsPerson.Tables(0).Rows(0).Item("HID").ToString

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = rsPerson.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("CID")) Then
                ' CID, NAME and LNAME are stored in a form that goes through Decode before
                ' display.
                txtCID.Text = Decode(CStr(rsPerson.Tables(0).Rows(0).Item("CID"))).ToString
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("PRENAME")) Then
                title = rsPerson.Tables(0).Rows(0).Item("PRENAME").ToString
                title = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(title)
                tmpTitle = title
            Else
                title = Nothing
                tmpTitle = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("NAME")) Then
                ' The title text comes first and the first name is appended directly after it,
                ' with no separator added.
                txtName.Text = title & Decode(CStr(rsPerson.Tables(0).Rows(0).Item("NAME"))).ToString
                tmpFName = Decode(CStr(rsPerson.Tables(0).Rows(0).Item("NAME"))).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(CStr(rsPerson.Tables(0).Rows(0).Item("LNAME"))).ToString
                tmpLNmae = Decode(CStr(rsPerson.Tables(0).Rows(0).Item("LNAME"))).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = rsPerson.Tables(0).Rows(0).Item("SEX").ToString

                ' Sex codes other than 1 and 2 leave txtSex unchanged but still set tmpSex.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("BIRTH")) And rsPerson.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is expected as yyyyMMdd. Because one operand of + is numeric, the first
                ' four characters are added as a number, not concatenated. For example, 19800115
                ' becomes 2523 followed by 0115, giving 25230115. That text is parsed with
                ' CultureInfo.CurrentCulture, so the resulting date depends on that culture's
                ' calendar.
                tmpDOB = rsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4) + 543 & rsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

                Dim d As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)

                If CheckDate(d.ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim expireDate As Date = DateTime.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim ms As Integer = 0
                    Dim ds As Integer = 0
                    Dim errorType As String = Nothing
                    ' Dates today or later are rejected, which keeps the TimeSpan below from being
                    ' negative.
                    If expireDate < DateTime.Now() Then
                        Dim ageSpan As TimeSpan = DateTime.Now - expireDate
                        ' Turns the elapsed ticks into a date counted from 1 January of year 1, so
                        ' subtracting 1 from year, month and day gives elapsed years, months and
                        ' days. For example, a span of 400 days gives 5 February of year 2, which
                        ' shows as 1 year, 1 month and 4 days.
                        Dim dtToDate As New DateTime(ageSpan.Ticks)

                        ys = dtToDate.Year - 1
                        tmpAge = ys
                        ms = dtToDate.Month - 1
                        ds = dtToDate.Day - 1

                        txtAGE.Text = ys.ToString & " ปี " & ms.ToString & " เดือน " & ds.ToString & " วัน "

                        ' Panel2 appears only from 3 full years of age.
                        If tmpAge > 2 Then
                            Panel2.Visible = True
                        Else
                            Panel2.Visible = False
                        End If

                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("TYPEAREA")) Then
                tmpTypeArea = rsPerson.Tables(0).Rows(0).Item("TYPEAREA").ToString

                ' Only area codes 1 to 5 are accepted, and code 4 alone gets the crimson
                ' outside-area label. Any other code clears tmpTypeArea and leaves Label44 as it
                ' was.
                If (rsPerson.Tables(0).Rows(0).Item("TYPEAREA") = "1" Or rsPerson.Tables(0).Rows(0).Item("TYPEAREA") = "2" Or rsPerson.Tables(0).Rows(0).Item("TYPEAREA") = "3" Or rsPerson.Tables(0).Rows(0).Item("TYPEAREA") = "4" Or rsPerson.Tables(0).Rows(0).Item("TYPEAREA") = "5") Then
                    If tmpTypeArea = "4" Then
                        Label44.ForeColor = Color.Crimson
                        Label44.Text = "บุคคลนอกเขตรับผิดชอบ"
                    Else
                        Label44.ForeColor = Color.Blue
                        Label44.Text = "บุคคลในเขตรับผิดชอบ"
                    End If
                Else
                    tmpTypeArea = ""
                End If

            Else
                tmpTypeArea = ""
            End If

            ' A null DISCHARGE leaves lblDeath as it was, and code 1 shows it.
            If Not IsDBNull(rsPerson.Tables(0).Rows(0).Item("DISCHARGE")) Then
                If rsPerson.Tables(0).Rows(0).Item("DISCHARGE") = "1" Then
                    lblDeath.Visible = True
                Else
                    lblDeath.Visible = False
                End If
            End If

            ' The address and phone lookups both key on the PID just displayed.
            lblAddress.Text = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text) & " โทรศัพท์ : " & ClsBusiness.Lc_Business.SELECT_NAME_TEL(txtPID.Text)

            ' When vImage is 0, photos come from files under PicPer, tried in this order: PID.png,
            ' PID.jpg, CID.png, then CID.jpg with spaces removed. If none exists, a default
            ' picture is chosen by SEX. Any other vImage value reads the photo from the database
            ' instead.
            If vImage = "0" Then

                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    If rsPerson.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If

            Else
                ' ShowImage relies on txtCID and tmpSex, which must already be filled above.
                ShowImage()
            End If

            CardSearch()
            NCDSearch()

            ' Only people aged 20 or more get their height pre-filled, from their most recent
            ' service row. Blank heights are skipped, and IFNULL turns a null height into an empty
            ' string so the comparison below works.
            If ys >= 20 Then

                Dim rsA As DataSet
                rsA = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(HEIGHT,'') AS HEIGHT", "m_service", "WHERE PID = '" & SqlEscape(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC LIMIT 1")

                If rsA.Tables(0).Rows.Count > 0 Then
                    If rsA.Tables(0).Rows(0).Item("HEIGHT") <> "" Then
                        txtHEIGHT.Text = rsA.Tables(0).Rows(0).Item("HEIGHT")
                    End If
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads the photo bytes stored for the displayed CID. A decoding failure is swallowed and
    ''' leaves the previous image in place. When there is no stored row, the default picture is
    ''' chosen from tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim rs As DataSet
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlEscape(txtCID.Text) & "'")
        If rs.Tables(0).Rows.Count > 0 Then
            Try
                Dim data() As Byte = CType(rs.Tables(0).Rows(0).Item("IMG"), Byte())
                ' The stream is closed once the image is built, without disposing the image.
                Dim ms As New IO.MemoryStream(data)
                Dim Img As Image = Image.FromStream(ms)
                PictureBox1.Image = Img
                ms.Close()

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
    ''' Expects frmSearchPersonFromHome to leave the chosen PID in the shared pPID field. If pPID is
    ''' still empty after the dialog, nothing is searched.
    ''' </summary>
    Private Sub cmdSearchHome_Click(sender As Object, e As EventArgs) Handles cmdSearchHome.Click
        Dim oPerson As New frmSearchPersonFromHome
        oPerson.ShowDialog()

        Dim rd As DataSet

        If pPID <> "" Then

            rd = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(pPID) & "' AND STATUS_AF <> '8' ")
            If rd.Tables(0).Rows.Count = 1 Then
                ' Copies the stored CID into tmpCID so that SearchData can repeat the lookup by ID
                ' number.
                tmpCID = rd.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf rd.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Returns before pPID is cleared, so in this case the value from the dialog stays
                ' set.
                Exit Sub
            End If
        End If
        ' Runs after SearchData, which itself sets pPID, so a successful search also ends with
        ' pPID empty.
        pPID = ""
    End Sub

    ''' <summary>
    ''' The Click event fires after Checked has already toggled, so the dialog opens only when the
    ''' box has just been ticked. Unticking skips the dialog and leaves editRefer as it was.
    ''' </summary>
    Private Sub chkREFERIN_Click(sender As Object, e As EventArgs) Handles chkREFERIN.Click

        If chkREFERIN.Checked Then

            Dim oRetfer As New frmRerferIn
            oRetfer.ShowDialog()

            ' sREFERIN is set by the refer-in dialog. When it is true, the intake type is forced
            ' to 3 in both the text box and the combo box.
            If sREFERIN Then
                chkREFERIN.Checked = True
                txtTYPEIN.Text = "3"
                cboTYPEIN.SelectedValue = "3"
                editRefer.Visible = True
            ElseIf Not sREFERIN Then
                chkREFERIN.Checked = False
                editRefer.Visible = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Uses the same pattern as the refer-in box: the dialog sets acACCIDENT, which decides whether
    ''' the tick and the edit control stay. Unticking does nothing.
    ''' </summary>
    Private Sub chkACCIDENT_Click(sender As Object, e As EventArgs) Handles chkACCIDENT.Click
        ' check add Accident
        If chkACCIDENT.Checked Then

            Dim oAccident As frmAccident
            oAccident = New frmAccident
            oAccident.ShowDialog()

            If acACCIDENT Then

                chkACCIDENT.Checked = True
                editAccident.Visible = True

            ElseIf Not acACCIDENT Then

                chkACCIDENT.Checked = False
                editAccident.Visible = False

            End If

        End If
    End Sub

    Private Sub txtCHIEFCOMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyDown
        Try
            ' Enter with the suggestion list open only closes the list and puts the caret at the
            ' end. A second Enter switches the keyboard to US English for the numeric fields and
            ' moves on to temperature.
            If e.KeyCode = Keys.Enter Then
                If ListView14.Visible Then
                    ListView14.Visible = False
                    txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
                Else

                    Dim usAn As New System.Globalization.CultureInfo("EN-US")
                    System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(usAn)

                    txtBTEMP.Select()
                End If
            End If
            ' Down moves into the suggestion list and highlights its first entry. When the list is
            ' empty, Items(0) throws and the Catch below ignores it.
            If e.KeyCode = Keys.Down Then
                ListView14.Focus()
                ListView14.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler runs on every key release, including Enter and Down, and re-queries the
    ''' suggestions each time. An empty box skips the query and leaves the list as it is.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyUp
        Dim rs As DataSet

        If e.KeyCode = Keys.Escape Then
            ListView14.Visible = False
            Exit Sub
        End If

        If txtCHIEFCOMP.Text.Length > 0 Then
            ' Prefix match: typed text T finds entries that start with T.
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "at_chiefcomp ", " WHERE DATA_TEXT LIKE '" & SqlEscape(txtCHIEFCOMP.Text) & "%'")
            If rs.Tables(0).Rows.Count > 0 Then
                ListView14.Visible = True
                DisplayDataChief(rs)
            Else
                ListView14.Items.Clear()
                ListView14.Visible = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills ListView14 with one row per DATA_TEXT value, using a dash for nulls, and shades
    ''' even-indexed rows (0, 2, 4 and so on) ivory. BeginUpdate and EndUpdate wrap the loop so the
    ''' control redraws only once.
    ''' </summary>
    Private Sub DisplayDataChief(ByVal ds As DataSet)
        Dim arrStrCol As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim lvwList As ListViewItem
        Dim ii As Integer
        Dim row As DataRow
        Try
            ListView14.Items.Clear()
            ListView14.BeginUpdate()
            For ii = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(ii)
                If Not IsDBNull(row("DATA_TEXT")) Then
                    lvwList = ListView14.Items.Add(row("DATA_TEXT"))
                Else
                    lvwList = ListView14.Items.Add("-")
                End If
                If lvwList.Index Mod 2 = 0 Then
                    lvwList.BackColor = Color.Ivory ' Highlight row
                End If
            Next

            ListView14.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the text of each selected item into the complaint box, so the last selected item wins
    ''' when several are selected.
    ''' </summary>
    Private Sub ListView14Action()
        Dim ii As Integer
        For ii = 0 To ListView14.SelectedItems.Count - 1

            With ListView14.SelectedItems(ii)

                txtCHIEFCOMP.Text = .SubItems(0).Text

            End With

        Next
    End Sub

    Private Sub ListView14_Click(sender As Object, e As EventArgs) Handles ListView14.Click
        ListView14Action()
        ListView14.Visible = False
        txtCHIEFCOMP.Select()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
    End Sub

    ''' <summary>
    ''' Selection also changes when the user moves through the list with the arrow keys, so the
    ''' complaint box previews each highlighted entry.
    ''' </summary>
    Private Sub ListView14_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView14.ItemSelectionChanged
        ListView14Action()
    End Sub

    ''' <summary>
    ''' Enter accepts the highlighted entry and jumps straight to temperature, skipping the language
    ''' switch made by the complaint box's own Enter path.
    ''' </summary>
    Private Sub ListView14_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView14.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView14Action()
                ListView14.Visible = False
                txtBTEMP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter reformats the value to one decimal place, so 37 becomes 37.0 and 36.66 becomes 36.7.
    ''' Values above 50, or text that is not a number, keep focus here with the text selected. Only
    ''' a valid value moves focus to systolic pressure.
    ''' </summary>
    Private Sub txtBTEMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBTEMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")

                    If CDbl(txtBTEMP.Text) > 50 Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks when focus leaves by mouse or Tab, but it cannot hold focus. It only
    ''' shows the message and selects the text. An empty box also fails CDbl and shows the
    ''' invalid-number message.
    ''' </summary>
    Private Sub txtBTEMP_Leave(sender As Object, e As EventArgs) Handles txtBTEMP.Leave

        Try

            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")

            If CDbl(txtBTEMP.Text) > 50 Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' CInt rounds fractions, so 120.6 becomes 121, and the ##0 format always shows at least one
    ''' digit. Only a value that converts moves focus to diastolic pressure.
    ''' </summary>
    Private Sub txtSBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same conversion as the Enter path. Leaving the box empty also triggers the
    ''' invalid-number message.
    ''' </summary>
    Private Sub txtSBP_Leave(sender As Object, e As EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a diastolic value above systolic. Both fields are converted here, so an empty or
    ''' invalid systolic box leads to the invalid-number message rather than the comparison message.
    ''' </summary>
    Private Sub txtDBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")

                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try

                txtPR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same checks as the Enter path. CheckPingPong runs only after both conversions
    ''' succeed and diastolic is not above systolic.
    ''' </summary>
    Private Sub txtDBP_Leave(sender As Object, e As EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")

            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
            CheckPingPong()

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Rounds the pulse to a whole number. Only a value that converts moves focus on to the
    ''' respiratory rate box.
    ''' </summary>
    Private Sub txtPR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try

                txtRR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
