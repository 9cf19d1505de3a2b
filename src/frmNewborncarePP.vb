' Lets a user find a person and then list, add, edit and soft-delete that person's newborn visit
' rows in m_newborncare. A person can be found by PID, HN, CID, name, a home search or a preset
' pPID. Each route resolves to one m_person row, stores its CID in tmpCID and calls SearchData,
' which fills the person panel and then runs ShowData and ShowDataNewbornCare to load the birth
' date and the visit list. Clicking a list row loads that visit into the entry fields and sets
' tmpUpdate, so SaveData updates by ROWID instead of inserting. Field handlers re-run CheckData,
' whose chkData flag gates SaveData. Dates are stored as Gregorian yyyyMMdd and shown with 543
' added to the year, and shared variables such as pPID, vName and vTmpHcode pass values to and
' from the dialogs this form opens.
Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.GZip
Imports System.Drawing.Imaging
Imports System.Globalization

Public Class frmNewborncarePP
    ''' <summary>
    ''' Holds the CID of the person being searched for. Lookups store the raw m_person CID here and
    ''' SearchData queries with it. After that, SearchData overwrites it with the decoded text shown
    ''' in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set by Enter in txtCID. txtCID_Leave repeats the CID lookup only while this is still False,
    ''' so a Leave that follows an Enter does not search a second time.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""

    ''' <summary>
    ''' Result of the last CheckData run. SaveData refuses to write while it is False, so every path
    ''' to a save must call CheckData after the last field change.
    ''' </summary>
    Dim chkData As Boolean = False

    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpROWID As String = ""
    Dim tmpGRAVIDA As String = ""
    ''' <summary>
    ''' Birth date in Gregorian yyyyMMdd form, taken from m_newborn by ShowData or from the chosen
    ''' m_newborncare row. SaveData copies it into the BDATE column of new rows.
    ''' </summary>
    Dim tmpBDATE As String = ""
    ''' <summary>
    ''' Becomes True when a list row is picked in ListView1_Click. SaveData then issues an UPDATE by
    ''' tmpROWID instead of an INSERT.
    ''' </summary>
    Dim tmpUpdate As Boolean = False

    ''' <summary>
    ''' BCARE of the row loaded for editing. SaveData skips the duplicate-date check when the edited
    ''' date still equals it, so saving a row without changing its date is not rejected as a
    ''' duplicate of itself.
    ''' </summary>
    Dim tmpPPCARE As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of
    ''' lblErrorCode.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""


    ''' <summary>
    ''' Sets up the grid and the provider list, moves focus to the search box chosen by vPSEARCH,
    ''' and, when pPID and sGRAVIDA were set before opening, loads that person straight away.
    ''' </summary>
    Private Sub frmNewborncarePP_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim DS As DataSet

        lblErrorCode.Text = ""
        ''''ListView
        With ListView1
            ' The first two columns have width 0, so they stay hidden. Column 0 holds ROWID, which
            ' ListView1_Click reads back through SubItems(0). Column 1 holds the raw BCARE value.
            ' DisplayData must add sub-items in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เยี่ยม", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการเยี่ยม", 80, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 120, HorizontalAlignment.Center)
            .Columns.Add("ผู้เยี่ยม", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการที่ดูแล", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ''''ComboBox
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo binds to active providers (STATUS = '1'). Each display text is the provider
        ' code, a colon, the prename and the full name. ValueMember is the code, so SelectedValue
        ' and txtPROVIDER can be kept in step by code.
        If DS.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = DS.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects the logged-in provider. The same code is copied into txtPROVIDER so
                ' CheckData sees a provider even if the user never touches these controls.
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        txtPROVIDER.Text = vPROVIDER_ID

        ' vPSEARCH picks the starting search field: 1 is PID, 2 is HN, 3 is CID and 4 is name. Any
        ' other value leaves focus where the designer put it.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' Add, Delete and Save stay disabled until a person is loaded. SearchData enables Add, and
        ' picking a visit row enables Delete and Save.
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' Both pPID and sGRAVIDA must be non-empty to auto-load. Rows with STATUS_AF '8' are
        ' excluded here and in every other m_person lookup, so they are treated as deleted.
        If pPID <> "" And sGRAVIDA <> "" Then
            DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If DS.Tables(0).Rows.Count = 1 Then
                tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()

            ElseIf DS.Tables(0).Rows.Count > 1 Then
                Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearData()
                Exit Sub
            End If
        End If

        ' Runs on the normal path. The no-data branch above exits before reaching it, so in that
        ' case the error button keeps its designer visibility.
        CheckError()
    End Sub

    ''' <summary>
    ''' Shows cmdDataError when any m_newborncare row in the whole table, for any person, has
    ''' STATUS_AF '0'. These are the same rows that DisplayData paints orange.
    ''' </summary>
    Private Sub CheckError()
        Dim DS As DataSet
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_newborncare  ", "WHERE  STATUS_AF = '0' ")
        If DS.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal. Backslashes are doubled first,
    ''' then each quote is doubled. For example, O'Brien\x becomes O''Brien\\x. Nothing returns
    ''' Nothing unchanged, so callers that concatenate it get an empty piece.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''### PID ###'' 
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        ' Enter with a PID looks up m_person. Exactly one match loads the person. More than one
        ' match shows an error and changes nothing. No match shows a warning and clears the panel.
        ' Enter on an empty box only moves focus on to txtHN.
        Dim DS As DataSet
        Try

            If e.KeyCode = Keys.Enter Then

                If txtPID.Text <> "" Then
                    DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If DS.Tables(0).Rows.Count = 1 Then
                        tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()

                    ElseIf DS.Tables(0).Rows.Count > 1 Then
                        Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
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

    ''### HN ###''

    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim DS As DataSet
        Try

            ' Same lookup pattern as txtPID_KeyDown but keyed on HN. An empty box passes focus to
            ' txtCID.
            If e.KeyCode = Keys.Enter Then

                If txtHN.Text <> "" Then
                    DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If DS.Tables(0).Rows.Count = 1 Then
                        tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()

                    ElseIf DS.Tables(0).Rows.Count > 1 Then
                        Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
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

    ''### CID ###''

    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim DS As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ' Set before the empty check, so even an Enter on an empty box stops the Leave
                ' handler from searching afterwards.
                tmpEnter = True
                ' The CID box is a masked field. Underscores and spaces are the mask's filler, so
                ' after stripping them an untouched box is the empty string.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                    Exit Sub
                End If
                ' The typed digits go through ModEnCrypt.Encode before comparison, so the match is
                ' made against the CID as it is stored in m_person. SearchData later runs
                ' ModEnCrypt.Decode to show it.
                DS = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If DS.Tables(0).Rows.Count = 1 Then

                    tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()


                ElseIf DS.Tables(0).Rows.Count > 1 Then

                    Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                    Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                    ' On Yes, the panel is cleared, tmpAdd is set and the person-entry dialog
                    ' opens modally. Nothing is reloaded here after the dialog closes.
                    If dr = DialogResult.Yes Then
                        Dim myCid As String = ""
                        myCid = txtCID.Text


                        Call ClearData()
                        tmpAdd = True

                        Dim MyForm As System.Windows.Forms.Form
                        MyForm = New frmPersonAdd
                        MyForm.ShowDialog()


                    Else
                        Exit Sub
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs the same CID lookup as Enter when focus leaves txtCID, unless Enter has already set
    ''' tmpEnter.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        Dim DS As DataSet
        If tmpEnter = False Then
            DS = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If DS.Tables(0).Rows.Count = 1 Then

                tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf DS.Tables(0).Rows.Count > 1 Then

                Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

                Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If dr = DialogResult.Yes Then
                    Dim myCid As String = ""
                    myCid = txtCID.Text


                    Call ClearData()
                    tmpAdd = True

                    Dim MyForm As System.Windows.Forms.Form
                    MyForm = New frmPersonAdd
                    MyForm.ShowDialog()


                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when PID and CID are empty and SearchForm is empty. The name is passed
    ''' to frmNameSearch through vName and cleared after the dialog.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim DS As DataSet
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim myform As System.Windows.Forms.Form
                        myform = New frmNameSearch
                        myform.ShowDialog()
                        vName = ""
                        ' A non-empty pPID after the dialog closes is taken as the person chosen
                        ' there, and that row is then loaded like a PID search.
                        If pPID <> "" Then
                            DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If DS.Tables(0).Rows.Count = 1 Then
                                tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()

                            ElseIf DS.Tables(0).Rows.Count > 1 Then
                                Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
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
    ''' Same flow as txtName_KeyDown, but the dialog receives both vName and vLname, so it can
    ''' search on first and last name together. Only vLname is cleared afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Dim DS As DataSet
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim myform As System.Windows.Forms.Form
                        myform = New frmNameSearch
                        myform.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If DS.Tables(0).Rows.Count = 1 Then
                                tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()

                            ElseIf DS.Tables(0).Rows.Count > 1 Then
                                Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                            pPID = ""
                        End If
                    End If

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the person panel from the m_person row matching tmpCID, publishes its PID and HID to
    ''' pPID and hHID, and then resets the visit entry area and reloads the visit list. If nothing
    ''' matches, the panel is left cleared.
    ''' </summary>
    Private Sub SearchData()

        ' Clears the previous person first, so a field that is null in the new row shows blank
        ' instead of keeping an old value.
        Call ClearData()

        Dim DSx As DataSet
        Dim Prename As String = ""
        DSx = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If DSx.Tables(0).Rows.Count > 0 Then
            txtPID.Text = DSx.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            hHID = DSx.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = DSx.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If


            ' The stored CID is decoded for display. tmpCID then takes the decoded text, which
            ' ShowImage uses through txtCID for its m_image_person lookup.
            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(DSx.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("PRENAME")) Then
                Prename = DSx.Tables(0).Rows(0).Item("PRENAME").ToString
                Prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Prename)
            Else
                Prename = Nothing
            End If
            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("NAME")) Then
                ' The prename code is turned into its text through SELECT_NAME_PRENAME and put
                ' before the decoded first name in a single box.
                txtName.Text = Prename & ModEnCrypt.Decode(DSx.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(DSx.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = DSx.Tables(0).Rows(0).Item("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            ' BIRTH is expected as Gregorian yyyyMMdd. The check for empty text keeps Substring
            ' from failing on a blank value.
            If Not IsDBNull(DSx.Tables(0).Rows(0).Item("BIRTH")) AndAlso DSx.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' VB adds 543 to the numeric year before the & joins the strings. For example,
                ' 20230115 becomes 2566 joined with 0115, which is 25660115, and that is then
                ' parsed as yyyyMMdd.
                Dim myDate As String = DSx.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4) + 543 & DSx.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim tmp As DateTime = DateTime.ParseExact(myDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(tmp.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(myDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim dt As DateTime = DateTime.ParseExact(myDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim myYear As Integer = 0
                    Dim myMonth As Integer = 0
                    Dim myDay As Integer = 0
                    Dim tmpTime As TimeSpan
                    Dim tmmpDate As DateTime

                    ' Age is shown only when the parsed birth date is earlier than now. Otherwise
                    ' the age box shows an invalid-birth-date message.
                    If dt < DateTime.Now Then

                        tmpTime = DateTime.Now - dt
                        ' The elapsed span is turned into a DateTime counted from 1 January of
                        ' year 1, so subtracting 1 from its year, month and day gives an
                        ' approximate age. For example, 400 days lands on 5 February of year 2,
                        ' which reads as 1 year, 1 month and 4 days.
                        tmmpDate = New DateTime(tmpTime.Ticks)
                        myYear = tmmpDate.Year - 1
                        myMonth = tmmpDate.Month - 1
                        myDay = tmmpDate.Day - 1
                        txtAGE.Text = myYear.ToString & " ปี " & myMonth.ToString & " เดือน " & myDay.ToString & " วัน "
                        tmpAge = myYear.ToString
                        tmpAgeM = myMonth.ToString
                        tmpAgeD = myDay.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is 0, photos come from files in the PicPer folder. The order tried is
            ' PID.png, PID.jpg, CID.png and CID.jpg, and then a default picture by sex. Any other
            ' vImage value loads the photo from the database through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer + txtPID.Text + ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                Else
                    If System.IO.File.Exists(PicPer + txtPID.Text + ".jpg") Then
                        PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                    Else
                        If System.IO.File.Exists(PicPer + txtCID.Text + ".png") Then
                            PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                        Else
                            If System.IO.File.Exists(PicPer + txtCID.Text.Replace(" ", "") + ".jpg") Then
                                PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                            Else
                                ' The default picture uses the SEX column directly. A code of 1
                                ' gives man.png, and any other value gives woman.png.
                                If DSx.Tables(0).Rows(0)("SEX") = "1" Then
                                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                                Else
                                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Call ShowImage()
            End If
            ' A person is now loaded, so adding a visit becomes possible. ClearDataPostnatal below
            ' also sets Add on and turns Save and Delete off.
            cmdAdd.Enabled = True


            ' Clears the old grid and the entry fields, then ShowData reloads the birth date and
            ' the visit rows for the new txtPID.
            Call ListView1.Items.Clear()
            Call ClearDataPostnatal()

            Call ShowData()

        End If

    End Sub
    ''' <summary>
    ''' Loads the person's photo from the IMG blob in m_image_person, keyed by the decoded CID now
    ''' in txtCID. A blob that fails to decode is ignored and leaves the previous picture. With no
    ''' row, it falls back to the default picture for tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsImage As DataSet
        Dim Img As Image
        dsImage = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")

        If dsImage.Tables(0).Rows.Count > 0 Then
            Try
                Dim binaryImgArray() As Byte = CType(dsImage.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim s As New System.IO.MemoryStream(binaryImgArray)
                Img = Image.FromStream(s)
                PictureBox1.Image = Img
                ' Image.FromStream is documented to need its stream kept open for the life of the
                ' Image, so closing the stream here runs against that requirement.
                s.Close()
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
    ''' Blanks only the person search and identity boxes. The visit entry fields, the grid and the
    ''' photo are left alone; ClearDataPostnatal resets the visit fields.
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
    ''' Resets the visit entry area to a blank new entry. The provider returns to the logged-in
    ''' user, Add is enabled, and Save and Delete are disabled. The place controls are re-enabled
    ''' after ListView1_Click may have disabled them.
    ''' </summary>
    Private Sub ClearDataPostnatal()

        lblBDATE.Text = ""
        txtDATE_SERV.Text = ""
        txtPPRESULT.Text = ""
        optPPRESULT1.Checked = False
        optPPRESULT2.Checked = False
        optPPRESULT9.Checked = False
        txtFOOD.Text = ""
        optFOOD1.Checked = False
        optFOOD2.Checked = False
        optFOOD3.Checked = False
        optFOOD4.Checked = False

        txtPPPLACE.Text = ""
        lblPPPLACE.Text = ""
        txtPROVIDER.Text = vPROVIDER_ID
        cboPROVIDER.SelectedValue = vPROVIDER_ID

        lblErrorCode.Text = ""

        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        lblPPPLACE.Enabled = True
        cmdHospDeath.Enabled = True


    End Sub

    ''' <summary>
    ''' Reads the baby's birth date from m_newborn by PID. It sets tmpBDATE and shows the date with
    ''' the year plus 543, then loads the visit list whether or not a birth row exists.
    ''' </summary>
    Private Sub ShowData()
        Dim DS As DataSet
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
        If DS.Tables(0).Rows.Count > 0 Then
            tmpBDATE = DS.Tables(0).Rows(0).Item("BDATE")
            ' Worked example: a BDATE of 20230115 is rebuilt as 25660115, parsed as yyyyMMdd under
            ' the current culture, and shown in d MMM yyyy form.
            lblBDATE.Text = DateTime.ParseExact(CDbl(tmpBDATE.Substring(0, 4)) + 543 & tmpBDATE.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            txtDATE_SERV.Select()

            Call ShowDataNewbornCare()
        Else
            Call ShowDataNewbornCare()
        End If
    End Sub

    ''' <summary>
    ''' Loads the person's visits that are not deleted, newest BCARE first, and updates the
    ''' row-count label. With no rows it just empties the grid.
    ''' </summary>
    Private Sub ShowDataNewbornCare()
        Dim DS As DataSet
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_newborncare", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY BCARE DESC")

        If DS.Tables(0).Rows.Count > 0 Then
            Call DisplayData(DS)

            ' The format #,##0 groups thousands, so a count of 1234 shows as 1,234.
            Label8.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            ListView1.Items.Clear()
            Label8.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Builds one grid item per visit row. Sub-items are added in the same order as the columns
    ''' created in Load. Codes are turned into text labels, and the provider and place codes are
    ''' looked up to their names. Any exception stops the fill and shows an Error002 message.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim lvItem As ListViewItem
        Dim tmpDate As DateTime

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ROW As DataRow = ds.Tables(0).Rows(i)
                ' The item text is ROWID, the hidden column 0 that ListView1_Click uses to reload
                ' the row.
                lvItem = ListView1.Items.Add(ROW.Item("ROWID"))
                If Not IsDBNull(ROW.Item("BCARE")) Then
                    ' The raw BCARE goes into hidden column 1, and the next sub-item is the same
                    ' date with the year plus 543 for display.
                    lvItem.SubItems.Add(ROW.Item("BCARE"))
                    tmpDate = DateTime.ParseExact(CDbl(ROW.Item("BCARE").ToString.Substring(0, 4)) + 543 & ROW.Item("BCARE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    lvItem.SubItems.Add(tmpDate.ToString("d MMM yyyy"))
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(ROW.Item("BCARERESULT")) Then
                    ' Result code 1 is normal, 2 is abnormal and 9 is unknown. Any other non-null
                    ' value shows the not-recorded label, and null shows blank.
                    If ROW.Item("BCARERESULT") = "1" Then
                        lvItem.SubItems.Add("ปกติ")
                    ElseIf ROW.Item("BCARERESULT") = "2" Then
                        lvItem.SubItems.Add("ผิดปกติ")
                    ElseIf ROW.Item("BCARERESULT") = "9" Then
                        lvItem.SubItems.Add("ไม่ทราบ")
                    Else
                        lvItem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(ROW.Item("FOOD")) Then
                    ' Food codes 1 to 4 map to four feeding labels, running from breast milk only
                    ' to formula only. Other values show the not-recorded label, and null shows
                    ' blank.
                    If ROW.Item("FOOD") = "1" Then
                        lvItem.SubItems.Add("นมแม่อย่างเดียว")
                    ElseIf ROW.Item("FOOD") = "2" Then
                        lvItem.SubItems.Add("นมแม่และน้ำ")
                    ElseIf ROW.Item("FOOD") = "3" Then
                        lvItem.SubItems.Add("นมแม่และนมผสม")
                    ElseIf ROW.Item("FOOD") = "4" Then
                        lvItem.SubItems.Add("นมผสมอย่างเดียว")
                    Else
                        lvItem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(ROW.Item("PROVIDER")) Then
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ROW.Item("PROVIDER")))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(ROW.Item("BCPLACE")) Then
                    lvItem.SubItems.Add(ROW.Item("BCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ROW.Item("BCPLACE")))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Even-numbered rows get a striped background. Rows with STATUS_AF '0' are then
                ' painted orange, which overrides the stripe; these are the rows that make
                ' CheckError show the error button.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If
                If ROW.Item("STATUS_AF") = "0" Then
                    lvItem.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates every visit field at once. Each field gets a pink background when invalid and
    ''' light yellow when valid, and the provider box gets the normal window colour when valid.
    ''' chkData ends True only if all fields pass. The option buttons are re-synced from the code
    ''' text, so typing a code and clicking a button stay equivalent.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        Dim strDate As String = ""

        ' An empty date box is invalid. Removing the mask's underscores and slashes shows whether
        ' any digit was typed.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            txtDATE_SERV.BackColor = Color.LightPink
            chkData = False
        Else
            If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                txtDATE_SERV.BackColor = Color.LightPink
                chkData = False
            Else
                ' The box holds a Buddhist-era date. Taking 543 years off gives the Gregorian date
                ' that CheckDateToday checks, which rejects a service date later than today.
                Dim tmpDate As Date = CDate(txtDATE_SERV.Text)
                Dim tmpChkDATE As Date = tmpDate.AddYears(-543)
                If Not ModEnCrypt.CheckDateToday(tmpChkDATE.ToString("yyyyMMdd")) Then
                    txtDATE_SERV.BackColor = Color.LightPink
                    chkData = False
                Else
                    txtDATE_SERV.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
            End If
        End If

        ' The result must be exactly 1, 2 or 9. Any other text clears all three option buttons so
        ' none looks selected.
        If txtPPRESULT.Text <> "1" And txtPPRESULT.Text <> "2" And txtPPRESULT.Text <> "9" Then
            chkData = False
            txtPPRESULT.BackColor = Color.LightPink
            optPPRESULT1.Checked = False
            optPPRESULT2.Checked = False
            optPPRESULT9.Checked = False
        Else
            txtPPRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            strDate = txtPPRESULT.Text
            If strDate = "1" Then
                optPPRESULT1.Checked = True
            ElseIf strDate = "2" Then
                optPPRESULT2.Checked = True
            ElseIf strDate = "9" Then
                optPPRESULT9.Checked = True
            End If
        End If

        ' Food must be exactly 1, 2, 3 or 4. Any other text clears all four food option buttons.
        If txtFOOD.Text <> "1" And txtFOOD.Text <> "2" And txtFOOD.Text <> "3" And txtFOOD.Text <> "4" Then
            chkData = False
            txtFOOD.BackColor = Color.LightPink
            optFOOD1.Checked = False
            optFOOD2.Checked = False
            optFOOD3.Checked = False
            optFOOD4.Checked = False
        Else
            txtFOOD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            strDate = txtFOOD.Text
            If strDate = "1" Then
                optFOOD1.Checked = True
            ElseIf strDate = "2" Then
                optFOOD2.Checked = True
            ElseIf strDate = "3" Then
                optFOOD3.Checked = True
            ElseIf strDate = "4" Then
                optFOOD4.Checked = True
            End If
        End If

        ' The service place must pass CheckHOSP, so a blank place also counts as invalid here. The
        ' place handlers, by contrast, let a blank pass without a message.
        If Not ModEnCrypt.CheckHOSP(txtPPPLACE.Text) = True Then
            txtPPPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            txtPPPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        ' The provider is required: a blank box fails as well as a code that CheckPROVIDER
        ' rejects.
        If txtPROVIDER.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                txtPROVIDER.BackColor = SystemColors.Window
            Else
                chkData = False
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtPROVIDER.BackColor = Color.LightPink
        End If

        ' Save is enabled or disabled here only when sSEQ is non-empty. Otherwise the Save button
        ' keeps whatever state other handlers gave it.
        If sSEQ <> "" Then
            If chkData = False Then
                cmdSave.Enabled = False
            Else
                cmdSave.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter on the date box validates it. An invalid date or a date after today shows a message,
    ''' clears the box, keeps focus here and re-runs CheckData. A valid or empty date moves on to
    ''' the result box.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then

                    If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                        Dim dr As DialogResult = MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        CheckData()
                        Exit Sub
                    Else
                        Dim tmpDate As Date = CDate(txtDATE_SERV.Text)
                        Dim tmpChkDATE As Date = tmpDate.AddYears(-543)
                        If Not ModEnCrypt.CheckDateToday(tmpChkDATE.ToString("yyyyMMdd")) Then
                            Dim dr As DialogResult = MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.Select()
                            CheckData()
                            Exit Sub
                        End If
                    End If
                End If

                CheckData()
                txtPPRESULT.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave does the same date checks as Enter but does not move focus. CheckData runs only on the
    ''' failure paths.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                Dim dr As DialogResult = MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                CheckData()
                Exit Sub
            Else
                Dim tmpDate As Date = CDate(txtDATE_SERV.Text)
                Dim tmpChkDATE As Date = tmpDate.AddYears(-543)
                If Not ModEnCrypt.CheckDateToday(tmpChkDATE.ToString("yyyyMMdd")) Then
                    Dim dr As DialogResult = MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    CheckData()
                    Exit Sub
                Else

                End If
            End If

        Else

        End If

    End Sub

    ''' <summary>
    ''' Enter and Leave on the result and food boxes just revalidate. CheckData is also what ticks
    ''' the matching option button.
    ''' </summary>
    Private Sub txtPPRESULT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPPRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtFOOD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtPPRESULT_Leave(sender As Object, e As System.EventArgs) Handles txtPPRESULT.Leave
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Each result option writes its code into txtPPRESULT, revalidates and moves to txtFOOD. The
    ''' food options below follow the same pattern with txtFOOD.
    ''' </summary>
    Private Sub optPPRESULT1_Click(sender As Object, e As System.EventArgs) Handles optPPRESULT1.Click
        If optPPRESULT1.Checked = True Then
            txtPPRESULT.Text = "1"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optPPRESULT2_Click(sender As Object, e As System.EventArgs) Handles optPPRESULT2.Click
        If optPPRESULT2.Checked = True Then
            txtPPRESULT.Text = "2"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optPPRESULT9_Click(sender As Object, e As System.EventArgs) Handles optPPRESULT9.Click
        If optPPRESULT9.Checked = True Then
            txtPPRESULT.Text = "9"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub txtFOOD_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFOOD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtPROVIDER.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFOOD_Leave(sender As Object, e As System.EventArgs) Handles txtFOOD.Leave
        Call CheckData()
    End Sub

    Private Sub optFOOD1_Click(sender As Object, e As System.EventArgs) Handles optFOOD1.Click
        If optFOOD1.Checked = True Then
            txtFOOD.Text = "1"
        End If
        CheckData()
        txtPROVIDER.Select()


    End Sub

    Private Sub optFOOD2_Click(sender As Object, e As System.EventArgs) Handles optFOOD2.Click
        If optFOOD2.Checked = True Then
            txtFOOD.Text = "2"
        End If
        CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optFOOD3_Click(sender As Object, e As System.EventArgs) Handles optFOOD3.Click
        If optFOOD3.Checked = True Then
            txtFOOD.Text = "3"
        End If
        CheckData()
    End Sub

    Private Sub optFOOD4_Click(sender As Object, e As System.EventArgs) Handles optFOOD4.Click
        If optFOOD4.Checked = True Then
            txtFOOD.Text = "4"
        End If
        CheckData()
        txtPROVIDER.Select()
    End Sub

    ''' <summary>
    ''' A non-empty code that fails CheckHOSP keeps focus here with the text selected. Otherwise the
    ''' place name is looked up into lblPPPLACE and focus moves on to the provider.
    ''' </summary>
    Private Sub txtPPPLACE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPPPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The field is masked, so stripping underscores tells whether anything was typed.
                ' A blank place is let through here and left for CheckData to flag.
                If txtPPPLACE.Text.Replace("_", "") <> "" And Not ModEnCrypt.CheckHOSP(txtPPPLACE.Text) Then
                    Dim dr As DialogResult = MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPPPLACE.BackColor = Color.LightPink
                    txtPPPLACE.Select()
                    txtPPPLACE.SelectAll()
                    Exit Sub
                End If
                txtPPPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same place validation as Enter, run when focus leaves the box, but without moving focus
    ''' onward.
    ''' </summary>
    Private Sub txtPPPLACE_Leave(sender As Object, e As System.EventArgs) Handles txtPPPLACE.Leave
        If txtPPPLACE.Text.Replace("_", "") <> "" And Not ModEnCrypt.CheckHOSP(txtPPPLACE.Text) Then
            Dim dr As DialogResult = MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPPPLACE.BackColor = Color.LightPink
            txtPPPLACE.Select()
            txtPPPLACE.SelectAll()
            Exit Sub
        End If
        txtPPPLACE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
    End Sub


    ''' <summary>
    ''' Opens the hospital search dialog, which hands back the chosen code through vTmpHcode. The
    ''' shared variable is cleared right after it is copied, so a later dialog cannot pick up a
    ''' stale code.
    ''' </summary>
    Private Sub cmdHospDeath_Click(sender As System.Object, e As System.EventArgs) Handles cmdHospDeath.Click
        Dim myform As System.Windows.Forms.Form
        myform = New frmHospSearch
        myform.ShowDialog()
        txtPPPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
        txtPROVIDER.Select()

    End Sub

    ''' <summary>
    ''' A valid provider code also selects the matching entry in the combo, so the two controls
    ''' agree. An invalid code shows an error and keeps the text selected, and focus moves to Add
    ''' only after CheckData.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        Dim dr As DialogResult = MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Call CheckData()
                cmdAdd.Focus()

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A blank provider box skips the code check and the combo update but still revalidates, so
    ''' CheckData marks it pink.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                Dim dr As DialogResult = MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        Else
        End If
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Picking from the combo copies the provider code into txtPROVIDER, which is the value
    ''' SaveData writes.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        Call CheckData()
    End Sub

    Private Sub cmdDATE_SERV_Click(sender As System.Object, e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Each date-picker event writes the value as dd/MM/yyyy into txtDATE_SERV. Losing focus also
    ''' hands focus back to the text box.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Loads the clicked visit for editing. With several items selected, the last one's ROWID wins.
    ''' The row is fetched again from m_newborncare by ROWID rather than read from the grid.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim drReceive As DataSet
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems.Item(i)
            tmpROWID = li.SubItems(0).Text
        Next


        lblErrorCode.Text = ""
        drReceive = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_newborncare", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")

        If drReceive.Tables(0).Rows.Count > 0 Then
            ' A blank BDATE on the row leaves the birth-date label as ShowData set it.
            If drReceive.Tables(0).Rows(0).Item("BDATE") <> "" Then
                tmpBDATE = drReceive.Tables(0).Rows(0).Item("BDATE")
                lblBDATE.Text = DateTime.ParseExact(CDbl(tmpBDATE.Substring(0, 4)) + 543 & tmpBDATE.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            End If
            ' Stored BCARE 20230115 becomes the text 15/01/2566 in the box. SaveData reverses this
            ' by subtracting 543 from the year.
            txtDATE_SERV.Text = DateTime.ParseExact(CDbl(drReceive.Tables(0).Rows(0).Item("BCARE").ToString.Substring(0, 4)) + 543 & drReceive.Tables(0).Rows(0).Item("BCARE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            ' Remembers the original visit date so SaveData can tell whether the date was changed.
            tmpPPCARE = drReceive.Tables(0).Rows(0).Item("BCARE")
            txtPPPLACE.Text = drReceive.Tables(0).Rows(0).Item("BCPLACE")
            lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
            ' When the looked-up place name equals vHcode, the place label and the hospital search
            ' button are disabled.
            If lblPPPLACE.Text = vHcode Then
                lblPPPLACE.Enabled = False
                cmdHospDeath.Enabled = False
            End If

            txtPPRESULT.Text = drReceive.Tables(0).Rows(0).Item("BCARERESULT")
            txtFOOD.Text = drReceive.Tables(0).Rows(0).Item("FOOD")
            If Not IsDBNull(drReceive.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = drReceive.Tables(0).Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            ' CODE_ID holds comma-separated validation codes. Their descriptions become the
            ' tooltip on lblErrorCode.
            If Not IsDBNull(drReceive.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = drReceive.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            ' Revalidates the loaded values and switches into edit mode: Save and Delete are
            ' enabled and Add is disabled.
            Call CheckData()
            tmpUpdate = True
            cmdAdd.Enabled = False
            cmdDel.Enabled = True
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the visit after CheckData has passed. New visits are inserted with STATUS_AF '2', and
    ''' an edited visit is updated by ROWID. A date that already has a visit for this PID is refused
    ''' unless it is the row's own unchanged date. Afterwards the entry area is reset and the list
    ''' reloaded.
    ''' </summary>
    Private Sub SaveData()
        Dim Sys_Date As String
        Dim drReceive As DataSet
        Dim tmpDATECARE As String
        Dim tmpDATE_SERV As String
        Dim tmpBPLACE As String
        Dim tmpRESULT As String
        Dim tmpFOOD As String
        Dim tmpPROVIDER As String

        If chkData = False Then
            Dim dr As DialogResult = MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Worked example: 15/01/2566 converts to 25660115 as yyyyMMdd, and 2566 minus 543 gives
        ' the stored 20230115.
        Dim tmpDATE As DateTime
        tmpDATE = txtDATE_SERV.Text
        tmpDATECARE = tmpDATE.ToString("yyyyMMdd")
        tmpDATECARE = tmpDATECARE.ToString.Substring(0, 4) - 543 & tmpDATECARE.ToString.Substring(4, 4)
        tmpDATE_SERV = tmpDATECARE


        ' The duplicate check counts only visits that are not deleted for pPID on the same BCARE.
        If tmpDATE_SERV <> tmpPPCARE Then
            drReceive = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", " m_newborncare ", " WHERE PID = '" & SqlText(pPID) & "' AND BCARE = '" & SqlText(tmpDATE_SERV) & "' AND STATUS_AF <> '8' ")
            If drReceive.Tables(0).Rows.Count > 0 Then
                Dim dr As DialogResult = MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If

        tmpBPLACE = txtPPPLACE.Text
        tmpRESULT = txtPPRESULT.Text
        tmpFOOD = txtFOOD.Text
        tmpPROVIDER = txtPROVIDER.Text

        ' MySQL_Sysdate is read twice. Its first four characters have 543 taken off as a year, and
        ' characters 4 to 13 are appended unchanged, giving the D_UPDATE text.
        Sys_Date = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        If tmpUpdate = False Then

            ' A new visit whose place is this facility, vHcode, is refused. The message sends the
            ' user to the service screen instead.
            If txtPPPLACE.Text = vHcode Then
                Dim dr As DialogResult = MessageBox.Show("ไม่สามารถบันทึก หากให้บริการเองให้ไปบันทึกในหน้าบริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' SEQ is inserted as empty, and BDATE comes from tmpBDATE as loaded by ShowData.
                ' On failure, the database error text is shown and the method still goes on to
                ' reset the form.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','','" & SqlText(tmpBDATE) & "','" & SqlText(tmpDATE_SERV) & "','" & SqlText(tmpBPLACE) & "','" & SqlText(tmpRESULT) & "','" & SqlText(tmpFOOD) & "','" & SqlText(tmpPROVIDER) & "','" & SqlText(Sys_Date) & "','" & SqlText(vUSERID) & "','2'")

                Dim dr As DialogResult = MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Dim dr As DialogResult = MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Try
                ' The update sets STATUS_AF back to '2', so a row flagged '0' leaves the orange
                ' error state once it is saved. BDATE, PID and HOSPCODE are not changed.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborncare", "BCARE = '" & SqlText(tmpDATE_SERV) & "',BCPLACE = '" & SqlText(tmpBPLACE) & "', BCARERESULT = '" & SqlText(tmpRESULT) & "',FOOD = '" & SqlText(tmpFOOD) & "',PROVIDER = '" & SqlText(tmpPROVIDER) & "',D_UPDATE = '" & SqlText(Sys_Date) & "', STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpROWID) & "'")

                Dim dr As DialogResult = MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
            End Try
        End If

        ' ClearDataPostnatal turns Add on, but the lines after it turn Add off and Delete on, so
        ' after a save the buttons end in that state.
        Call ClearDataPostnatal()
        Call ShowData()
        cmdAdd.Enabled = False
        cmdDel.Enabled = True
        cmdSave.Enabled = False

    End Sub

    Private Sub cmdSAVE_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Call SaveData()

    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Call SaveData()

    End Sub

    ''' <summary>
    ''' Soft-deletes the selected visit by setting STATUS_AF '8'. It first requires the current
    ''' provider to have a CID and the user to confirm. It then records the deleted key in
    ''' m_data_correct and touches D_UPDATE and USER_REC on every m_newborncare row for this PID.
    ''' </summary>
    Private Sub DeleteData()
        Dim Cid As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        Dim Sys_Date As String
        Dim tmpDATECARE As String
        Dim tmpON_NB_CARE_WHERE As String

        ' The message offers OK and Cancel, but both answers end the delete.
        If Cid = "" Then
            Dim dr As DialogResult = MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim dr2 As DialogResult = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If dr2 = Windows.Forms.DialogResult.No Then

            Exit Sub
        End If

        Sys_Date = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' Only the row whose ROWID was last picked in ListView1_Click is marked deleted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborncare", " STATUS_AF = '8', D_UPDATE = '" & SqlText(Sys_Date) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")


        ' Rebuilds the Gregorian BCARE from the date box: 15/01/2566 gives 20230115. The date box
        ' must still hold the deleted row's date for the recorded key to match.
        Dim tmpDATE_SERV As Date = txtDATE_SERV.Text
        tmpDATECARE = tmpDATE_SERV.ToString("yyyyMMdd")
        tmpDATECARE = tmpDATECARE.ToString.Substring(0, 4) - 543 & tmpDATECARE.ToString.Substring(4, 4)
        ' The correction entry is a brace-delimited list of HOSPCODE, PID, BCARE and EDITOR_CID
        ' pairs that uses # as its delimiter, stored under table name NEWBORNCARE with STATUS_AF
        ' '1'.
        tmpON_NB_CARE_WHERE = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#BCARE#:#" & tmpDATECARE & "#,#EDITOR_CID#:#" & Cid & "#}"

        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','NEWBORNCARE','" & SqlText(tmpON_NB_CARE_WHERE) & "','" & SqlText(Sys_Date) & "','1'")
        ' This update is keyed on PID only, so it stamps D_UPDATE and USER_REC on all of this
        ' person's visit rows, including ones already deleted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborncare", " D_UPDATE = '" & SqlText(Sys_Date) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "PID = '" & SqlText(txtPID.Text) & "' ")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        Call ClearDataPostnatal()
    End Sub

    ''' <summary>
    ''' ShowData runs even when DeleteData exits early, which just reloads the same list.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Call DeleteData()
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Opens the error list for the NEWBORNCARE table, selected through ckFile. A person picked
    ''' there comes back in pPID and is loaded like a PID search.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As System.Object, e As System.EventArgs) Handles cmdDataError.Click
        Dim myform As System.Windows.Forms.Form
        ckFile = "NEWBORNCARE"
        myform = New frmErrorList
        myform.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Dim DS As DataSet
            Try
                DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If DS.Tables(0).Rows.Count = 1 Then

                    tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()

                ElseIf DS.Tables(0).Rows.Count > 1 Then

                    Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                    Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Call ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Splits a comma-separated code list, looks up each code's ERROR_DESC in l_configcheck, and
    ''' joins the descriptions with commas into tmpErrorDesc2. For example, the codes A,B give two
    ''' lookups and a tooltip of the form descA,descB. An empty list leaves the tooltip as it was.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)

        Dim strErrorDESC As String = ""
        Dim DRy As DataSet
        Dim strMMM() As String
        tmpErrorDesc2 = ""
        Try

            If strVal = "" Then Exit Sub

            strMMM = strVal.Split(",")


            For Each ValidateResult As String In strMMM
                DRy = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(ValidateResult) & "'")
                If DRy.Tables(0).Rows.Count > 0 Then
                    strErrorDESC = DRy.Tables(0).Rows(0).Item("ERROR_DESC").ToString

                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = strErrorDESC
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & strErrorDESC
                End If
            Next


        Catch ex As Exception
        End Try

        ' Runs after the Try block, so descriptions gathered before any exception are still shown.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' Opens the person-detail form for the loaded person, passing its PID through pPID. A blank
    ''' PID only shows a prompt.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        Dim MyForm As System.Windows.Forms.Form

        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        pPID = txtPID.Text
        MyForm = New frmPersonAdd
        MyForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the search-by-household dialog. A non-empty pPID afterwards is loaded like a PID
    ''' search, and an empty pPID does nothing.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim myform As System.Windows.Forms.Form
        myform = New frmSearchPersonFromHome
        myform.ShowDialog()
        Dim DS As DataSet
        If pPID <> "" Then
            DS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If DS.Tables(0).Rows.Count = 1 Then

                tmpCID = DS.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()

            ElseIf DS.Tables(0).Rows.Count > 1 Then

                Dim dr As DialogResult = MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

                Dim dr As DialogResult = MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' Passes the displayed CID to the other-facility newborn-care form through vCID and clears it
    ''' when that dialog closes.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        vCID = txtCID.Text
        Dim myform As System.Windows.Forms.Form
        myform = New frmNewborncareOther
        myform.ShowDialog()
        vCID = ""
    End Sub
End Class
