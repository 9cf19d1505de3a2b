''' <summary>
''' Lets a user find one person in m_person by PID, HN, CID, name or a helper dialog, shows that
''' person's details, age and photo, and lists their functional-test records from m_functional in
''' ListView1. Each lookup copies the stored CID into tmpCID and calls SearchData, which fills the
''' person fields, sets the shared pPID and reloads the list through ShowDataPID and DisplayData.
''' Clicking a list row loads that row's ROWID into tmpROWID and its values into the edit boxes, and
''' only then are Save and Delete enabled. CheckData re-validates the test code and score after each
''' edit and sets chkData, which Save consults before writing. Save updates the selected row in
''' place, Delete marks it with STATUS_AF '8', and the person and list queries skip rows with that
''' status.
''' </summary>
Public Class frmFunctional
    ''' <summary>
    ''' CID of the person being shown. Callers copy it straight from a m_person row before calling
    ''' SearchData, which queries with it and then replaces it with the decoded text placed in
    ''' txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set by Enter in the CID box; while it is True, txtCID_Leave skips its own lookup.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person; SearchData maps "1" and "2" to labels, and ShowImage reads it
    ''' to pick the default picture when no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Years, months and days of the age computed in SearchData, kept as strings alongside tmpAgeM
    ''' and tmpAgeD.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the last CheckData run: False when the test code is empty or rejected, or the
    ''' score is empty. cmdSave_Click asks for confirmation when it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the list row last clicked; Save and Delete target the m_functional row with this
    ''' value.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the tooltip on lblErrorCode.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Each search handler sets this to False, and SearchData reloads the list only while it is
    ''' False.
    ''' </summary>
    Dim tmpShowData As Boolean = False

    ''' <summary>
    ''' F12 empties both the person fields and the assessment fields; the list, tmpROWID and the
    ''' enabled state of Save and Delete are left as they were.
    ''' </summary>
    Private Sub frmFunctional_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ClearData()
                ClearFunctional()
        End Select
    End Sub

    Private Sub frmFunctional_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""

        ' Nothing is editable at start: Save and Delete stay disabled until a list row is clicked,
        ' the score-editor button stays hidden, and Panel2 waits for CheckData to see test "01".
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdEdit.Visible = False
        Panel2.Enabled = False

        ' The order of these columns decides which subitem DisplayData writes where. Width-0
        ' columns (ROWID, PID, HN, CID, name, birth, age, CODE_ID) are hidden but still hold data,
        ' and ListView1_Click reads ROWID back from subitem 0.
        With Me.ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("การประเมิน", 250, HorizontalAlignment.Left)
            .Columns.Add("คะแนน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 150, HorizontalAlignment.Center)
            .Columns.Add("ผู้ดูแล", 150, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Pre-fills the provider code from the shared vPROVIDER_ID when it is set.
        If vPROVIDER_ID <> "" Then txtPROVIDER.Text = vPROVIDER_ID

        ' Lists only active providers (STATUS '1'), displayed as code, prename, name and surname.
        ' IFNULL stops a provider with no matching prename from turning the whole MySQL CONCAT
        ' into NULL. The combo's value is the raw PROVIDER code, which is what the text box and
        ' Save use.
        Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' When the query returns no rows the combo is left unbound.
        If ds3.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds3.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If

        ' Same pattern for the test list from l_functional_test; the value is FUNCTIONAL_CODE,
        ' which txtFUNCTION_TEST mirrors.
        Dim ds4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("FUNCTIONAL_CODE,CONCAT(FUNCTIONAL_CODE,' : ',FUNCTIONAL_DESC) AS FUNCTIONAL_DESC", "l_functional_test", " WHERE STATUS = '1' ORDER BY FUNCTIONAL_CODE")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboFUNCTIONAL_TEST
                .DataSource = ds4.Tables(0)
                .DisplayMember = "FUNCTIONAL_DESC"
                .ValueMember = "FUNCTIONAL_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' Sub-test list; it stays disabled until the main test code is "08".
        Dim ds5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("FUNCTIONAL_CODE,CONCAT(FUNCTIONAL_CODE,' : ',FUNCTIONAL_DESC) AS FUNCTIONAL_DESC", "l_functional_sub", " WHERE STATUS = '1' ORDER BY FUNCTIONAL_CODE")
        If ds5.Tables(0).Rows.Count > 0 Then
            With cboFUNCTIONAL_SUB
                .DataSource = ds5.Tables(0)
                .DisplayMember = "FUNCTIONAL_DESC"
                .ValueMember = "FUNCTIONAL_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' vPSEARCH picks which search box gets first focus: "1" PID, "2" HN, "3" CID, "4" name.
        ' Any other value leaves focus where it is.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' The sub-test inputs start disabled; only the test-code handlers enable them, and only
        ' for code "08".
        txtFUNCTION_SUB.Enabled = False
        cboFUNCTIONAL_SUB.Enabled = False

    End Sub

    ''' <summary>
    ''' PID lookup. Enter with text queries m_person for that PID and skips STATUS_AF '8'. Exactly
    ''' one match goes through SearchData. More than one shows an error and keeps the fields. No
    ''' match shows a warning and clears the person fields. Enter on an empty box only moves focus
    ''' to HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                tmpShowData = False

                If txtPID.Text <> "" Then

                    ' SqlText doubles quotes and backslashes before the value is placed inside the
                    ' quoted literal.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        ' tmpCID must hold the CID exactly as stored, because SearchData queries
                        ' m_person with it.
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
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
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rules as the PID lookup, keyed on HN; an empty box moves focus to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                tmpShowData = False

                If txtHN.Text <> "" Then

                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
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

    ''' <summary>
    ''' CID lookup. Mask characters (underscores and spaces) are stripped first, so an untouched
    ''' masked box counts as empty and focus moves to the name box. The stripped value goes through
    ''' Encode before the query, so it is compared with the stored form of CID. When nothing
    ''' matches, the user is offered frmPersonAdd.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                tmpShowData = False
                ' Records that Enter handled this CID, so the Leave handler does not run the same
                ' search and prompt a second time.
                tmpEnter = True

                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' On Yes the person fields are cleared, tmpAdd is set and frmPersonAdd
                        ' opens modally; on No the handler returns with the fields untouched.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpB As String = ""
                            tmpB = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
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
    ''' Runs the same CID search when focus leaves the box without Enter having been pressed. The
    ''' text is stripped and encoded the same way as in the KeyDown handler, and a miss offers
    ''' frmPersonAdd in the same way.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave

        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpB As String = ""
                    tmpB = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frm As New frmPersonAdd
                    frm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search. It runs only when txtPID and the unmasked CID are empty and the shared
    ''' SearchForm is empty. vName hands the typed name to frmNameSearch, and the person picked in
    ''' the dialog comes back in pPID, which is then looked up like a PID search.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                tmpShowData = False

                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then

                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        ' vName is emptied once the dialog has returned.
                        vName = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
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

    ''' <summary>
    ''' Surname search. It uses the same guards as the name search, but passes both vLname and the
    ''' current first name to frmNameSearch. Afterwards it empties vLname, and it clears pPID after
    ''' a single match.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                tmpShowData = False

                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then

                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Reached only when pPID was empty or exactly one person matched; the
                        ' other branches return with pPID still set.
                        pPID = ""
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID is in tmpCID and fills the header fields. ClearData runs
    ''' first and does not touch tmpCID, which the query needs. When a row is found it also sets
    ''' pPID and hHID, computes the age, reloads the assessment list for pPID and sets the photo.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim tmpPRNAME As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString()
            ' pPID has to be set before ShowDataPID runs, because the list is filtered by it.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString()
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString()
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME pass through Decode before display. From here on tmpCID
                ' holds that decoded text rather than the stored value, so each caller reloads
                ' tmpCID from a m_person row before calling SearchData.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString()
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                tmpPRNAME = ds.Tables(0).Rows(0)("PRENAME").ToString()
                ' SELECT_NAME_PRENAME turns the PRENAME code into display text, which is placed
                ' directly before the first name with no space.
                tmpPRNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPRNAME)
            Else
                tmpPRNAME = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpPRNAME & Decode(ds.Tables(0).Rows(0)("NAME")).ToString()
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString()
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString()
                ' SEX "1" and "2" map to the two labels; any other code leaves txtSex with
                ' whatever it showed before, since ClearData does not clear it.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is a yyyyMMdd string. Its first four digits are raised by 543 before parsing
            ' with the current culture, so a year part of 2000 is parsed as 2543. Dates read in
            ' this form get the same offset, and Save and Delete subtract it when writing
            ' D_UPDATE.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then

                Dim tmpDate As String = CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString().Substring(4, 4)
                Dim tmpG1 As Date = Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' CheckDate receives the parsed date as dd/MM/yyyy. When it returns False, the age
                ' box shows an invalid-birthdate message and txtBIRTH stays empty.
                If CheckDate(tmpG1.ToString("dd/MM/yyyy")) = True Then


                    txtBIRTH.Text = Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim tmpBirthDate As Date = Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim tmpY As Integer = 0
                    Dim tmpM As Integer = 0
                    Dim tmpD As Integer = 0
                    Dim tmpI As String = Nothing
                    ' The elapsed ticks are read as a Date counted from 1 January of year 1, and
                    ' one is taken off its year, month and day. Example: born 40 days ago gives 10
                    ' February of year 1, so 0 years, 1 month, 9 days. Month lengths are those of
                    ' year 1, so the parts can differ slightly from a calendar count. A birth date
                    ' that is not in the past shows the invalid-birthdate message instead.
                    If tmpBirthDate < Date.Now Then
                        Dim timeInterval As New TimeSpan((Date.Now - tmpBirthDate).Ticks)
                        Dim bornDate As New Date(timeInterval.Ticks)
                        tmpY = bornDate.Year - 1
                        tmpM = bornDate.Month - 1
                        tmpD = bornDate.Day - 1
                        txtAGE.Text = tmpY.ToString & " ปี " & tmpM.ToString & " เดือน " & tmpD.ToString & " วัน "
                        tmpAge = tmpY.ToString
                        tmpAgeM = tmpM.ToString
                        tmpAgeD = tmpD.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If


                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If


            Else
                txtBIRTH.Text = Nothing
            End If

            ' A newly loaded person has no row selected, so Save and Delete stay disabled until a
            ' list row is clicked.
            cmdSave.Enabled = False
            cmdDel.Enabled = False

            ' Reloads the list for pPID unless tmpShowData is True.
            If tmpShowData = False Then
                ShowDataPID()
            End If

            ' When vImage is "0", photos come from files under PicPer, tried in this order:
            ' PID.png, PID.jpg, CID.png, CID.jpg. If none exists, the default picture is man.png
            ' for SEX "1" and woman.png otherwise. Any other vImage reads the picture from the
            ' database through ShowImage.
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
                    If ds.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If

        End If

        ' Focus moves to the service date whether or not a person was found.
        txtDATE_SERV.Select()

    End Sub

    ''' <summary>
    ''' Reads the IMG blob for the CID shown in txtCID from m_image_person and decodes it with
    ''' Image.FromStream; decoding errors are swallowed and the previous picture stays. With no row,
    ''' the default picture follows tmpSex: "1" gives man.png, anything else woman.png.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim data As Byte() = CType(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim mstream As New System.IO.MemoryStream(data)
                Dim arrImage As Image = System.Drawing.Image.FromStream(mstream)
                PictureBox1.Image = arrImage
                mstream.Close()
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
    ''' Clears only the search and header text boxes; txtSex, the photo, tmpCID and the list are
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
    End Sub

    ''' <summary>
    ''' Lists every m_functional row for pPID not marked '8', newest DATE_SERV first. The query
    ''' joins m_person for name data and l_functional_test for the test description. DisplayData
    ''' fills the list, and the count label uses a group separator, so 1234 rows show as 1,234.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B,FUNCTIONAL_DESC,IFNULL(SUB_TEST,'') AS SUB_TEST,IFNULL(CARE_GIVER,'') AS CARE_GIVER", "m_functional A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_functional_test D ON(A.FUNCTIONAL_TEST = D.FUNCTIONAL_CODE)", "WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label16.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label16.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the rows of ds, one item per row. Each row appends subitems left to
    ''' right, and position alone decides the column, so adding, removing or reordering an Add
    ''' shifts every later column against the headers set in Load. The prename, provider, sub-test
    ''' and caregiver names are looked up separately for each row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        '-------------------------------------------------------------
        ' แสดงผล
        '-------------------------------------------------------------
        Dim lvItem As ListViewItem
        Dim level() As String = Nothing
        Dim i As Integer
        Dim dsRec As DataRow
        Dim tmpPRNAME As String = ""
        Dim rst_Q As String = ""
        Dim rst_age As String = ""
        Dim tmpDATE As String = ""
        Dim D_Update As String = ""
        Dim H_update As String = ""
        Dim tmpShowList As Boolean = False
        Dim tmpSrv As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tmpAge As String = Nothing
        Dim xYear As Integer
        Dim xMonth As Integer
        Dim xDay As Integer
        Dim xSex As String = ""
        Dim xCID As String = ""
        Dim xFullName As String = ""
        Dim xFrom_V As String = ""
        Dim xType_D As String = ""
        Dim xDate_serv As String = ""
        Dim xTime_serv As String = ""
        Dim xBi As String = ""
        Dim xBt As String = ""


        Try
            ListView1.Items.Clear()

            ' BeginUpdate and EndUpdate suspend repainting while the rows are added.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dsRec = ds.Tables(0).Rows(i)

                rst_Q = (i + 1)

                ' ListView1_Click reads this ROWID back from the item text to reload the record.
                If Not IsDBNull(dsRec("ROWID")) Then
                    lvItem = ListView1.Items.Add(dsRec("ROWID"))
                Else
                    lvItem = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dsRec("PID")) Then
                    lvItem.SubItems.Add(dsRec("PID"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dsRec("HN")) Then
                    lvItem.SubItems.Add(dsRec("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' A CID that Decode cannot handle shows an error text in its cell instead of
                ' stopping the whole list.
                If dsRec("CID") <> "" Then
                    Try
                        xCID = Decode(dsRec("CID"))
                        lvItem.SubItems.Add(xCID)
                    Catch ex As Exception
                        xCID = ""
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvItem.SubItems.Add("")
                End If

                ' The prename code becomes display text through SELECT_NAME_PRENAME and is put in
                ' front of the decoded name and surname.
                If Not IsDBNull(dsRec("PRENAME")) Then
                    tmpPRNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dsRec("PRENAME"))
                End If

                Try
                    xFullName = tmpPRNAME & Decode(dsRec("NAME")) & " " & Decode(dsRec("LNAME"))
                    lvItem.SubItems.Add(xFullName)
                Catch ex As Exception
                    xFullName = ""
                    lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(dsRec("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else

                    ' Birth date uses the same year offset, CheckDate test and tick-based age
                    ' method as SearchData. A valid date adds both the birth cell and the age
                    ' cell.
                    Dim tmpBirth As String = CDbl(dsRec("BIRTH").ToString().Substring(0, 4)) + 543 & dsRec("BIRTH").ToString().Substring(4, 4)
                    Dim tmpG1 As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(tmpG1.ToString("dd/MM/yyyy")) = True Then

                        Dim tmp As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If tmp < Date.Now Then
                            Dim timeInterval As New TimeSpan((Date.Now - tmp).Ticks)
                            Dim bornDate As New Date(timeInterval.Ticks)
                            xYear = bornDate.Year - 1
                            xMonth = bornDate.Month - 1
                            xDay = bornDate.Day - 1
                            tmpAge = xYear.ToString & " ปี " & xMonth.ToString & " เดือน " & xDay.ToString & " วัน "
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvItem.SubItems.Add(Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvItem.SubItems.Add(tmpAge)
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If

                End If

                ' DATE_SERV: NULL or empty shows "-", a date rejected by CheckDate shows an error
                ' text, and otherwise it shows as d MMM yyyy after the year offset.
                If Not IsDBNull(dsRec("DATE_SERV")) Then

                    If dsRec("DATE_SERV") <> "" Then

                        Dim tmpG1 As Date = Date.ParseExact(CDbl(dsRec("DATE_SERV").ToString().Substring(0, 4)) + 543 & dsRec("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpG1.ToString("dd/MM/yyyy")) = True Then

                            Dim tmp As Date = Date.ParseExact(CDbl(dsRec("DATE_SERV").ToString().Substring(0, 4)) + 543 & dsRec("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            rst_age = tmp.ToString("d MMM yyyy")
                            lvItem.SubItems.Add(rst_age)

                        Else

                            lvItem.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")

                        End If

                    Else

                        rst_age = ""
                        lvItem.SubItems.Add("-")

                    End If

                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dsRec("FUNCTIONAL_TEST")) Then
                    ' Test cell: the code, then the description from the l_functional_test join in
                    ' parentheses, then the sub-test name looked up from SUB_TEST, which the query
                    ' turns from NULL into an empty string.
                    rst_Q = dsRec("FUNCTIONAL_TEST") & " (" & dsRec("FUNCTIONAL_DESC") & ") " & ClsBusiness.Lc_Business.SELECT_NAME_SUB_FUNCTIONAL(dsRec("SUB_TEST"))
                    lvItem.SubItems.Add(rst_Q)
                Else
                    rst_Q = ""
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dsRec("TESTRESULT")) Then
                    lvItem.SubItems.Add(dsRec("TESTRESULT"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dsRec("PROVIDER")) Then
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsRec("PROVIDER")))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' CARE_GIVER is never NULL here because the query wraps it in IFNULL, so no DBNull
                ' check is made.
                lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(dsRec("CARE_GIVER")))

                If Not IsDBNull(dsRec("D_UPDATE")) Then

                    Try
                        ' D_UPDATE is read as yyyyMMddHHmmss: four year digits raised by 543, then
                        ' the ten digits from month to second. A shorter or unparsable value lands
                        ' in the Catch and gives an empty cell.
                        Dim tmpUpdate As String = CDbl(dsRec("D_UPDATE").ToString().Substring(0, 4)) + 543 & dsRec("D_UPDATE").ToString().Substring(4, 10)
                        Dim tmp As Date = Date.ParseExact(tmpUpdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                        lvItem.SubItems.Add(tmp.ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("")
                    End Try

                    lvItem.SubItems.Add("")

                Else

                    lvItem.SubItems.Add("")

                End If

                If Not IsDBNull(dsRec("CODE_ID")) Then
                    lvItem.SubItems.Add(dsRec("CODE_ID"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Even-indexed rows get a MintCream stripe; the STATUS_AF check below runs
                ' afterwards, so Orange overrides the stripe.
                If (lvItem.Index Mod 2) = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If


                ' Rows whose own m_functional STATUS_AF is "0" are painted Orange.
                If Not IsDBNull(dsRec("STATUS_AF_A")) Then
                    If dsRec("STATUS_AF_A") = "0" Then
                        lvItem.BackColor = Color.Orange
                    End If
                End If


            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter on the test code. A code accepted by CheckFUNCTIONAL is selected in the combo and
    ''' turns the box yellow; a rejected code turns it pink. Code "08" enables the sub-test inputs,
    ''' and any other accepted code disables them, while a rejected code leaves them as they were.
    ''' CheckData then re-evaluates the form and focus moves to the score.
    ''' </summary>
    Private Sub txtFUNCTION_TEST_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFUNCTION_TEST.KeyDown
        Try
            '---------------------------------------------------------------------
            If e.KeyCode = Keys.Enter Then

                If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
                    cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
                    txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)

                    If txtFUNCTION_TEST.Text = "08" Then
                        txtFUNCTION_SUB.Enabled = True
                        cboFUNCTIONAL_SUB.Enabled = True

                    Else
                        txtFUNCTION_SUB.Enabled = False
                        cboFUNCTIONAL_SUB.Enabled = False

                    End If

                Else
                    txtFUNCTION_TEST.BackColor = Color.LightPink
                End If

                CheckData()
                txtTESTRESULT.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same test-code check as the Enter handler when focus leaves, without moving
    ''' focus.
    ''' </summary>
    Private Sub txtFUNCTION_TEST_Leave(sender As Object, e As System.EventArgs) Handles txtFUNCTION_TEST.Leave
        If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
            cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
            txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)

            If txtFUNCTION_TEST.Text = "08" Then
                txtFUNCTION_SUB.Enabled = True
                cboFUNCTIONAL_SUB.Enabled = True

            Else
                txtFUNCTION_SUB.Enabled = False
                cboFUNCTIONAL_SUB.Enabled = False

            End If

        Else
            txtFUNCTION_TEST.BackColor = Color.LightPink
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' Copies the chosen code into the text box so the two stay in step, then applies the same "08"
    ''' rule. SelectionChangeCommitted is raised only by a user choice, so the SelectedValue
    ''' assignments in CheckData do not re-enter here.
    ''' </summary>
    Private Sub cboFUNCTIONAL_TEST_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboFUNCTIONAL_TEST.SelectionChangeCommitted
        txtFUNCTION_TEST.Text = cboFUNCTIONAL_TEST.SelectedValue

        If txtFUNCTION_TEST.Text = "08" Then
            txtFUNCTION_SUB.Enabled = True
            cboFUNCTIONAL_SUB.Enabled = True

        Else
            txtFUNCTION_SUB.Enabled = False
            cboFUNCTIONAL_SUB.Enabled = False

        End If

        CheckData()
    End Sub

    ''' <summary>
    ''' Score on Enter. Empty text turns pink. Otherwise CInt parses it and "##0" rewrites it, so
    ''' "007" becomes "7" and "12.6" rounds to "13". Text CInt cannot convert shows an error,
    ''' selects the text and returns without calling CheckData or moving focus.
    ''' </summary>
    Private Sub txtTESTRESULT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTESTRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTESTRESULT.Text = "" Then
                    txtTESTRESULT.BackColor = Color.LightPink
                Else
                    Try
                        txtTESTRESULT.Text = CInt(txtTESTRESULT.Text).ToString("##0")
                        txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTESTRESULT.SelectAll()
                        txtTESTRESULT.BackColor = Color.LightPink
                        Exit Sub
                    End Try

                End If
                txtDEPENDENT.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same normalisation when focus leaves; an unconvertible number returns before
    ''' CheckData.
    ''' </summary>
    Private Sub txtTESTRESULT_Leave(sender As Object, e As System.EventArgs) Handles txtTESTRESULT.Leave
        If txtTESTRESULT.Text = "" Then
            txtTESTRESULT.BackColor = Color.LightPink
        Else
            Try
                txtTESTRESULT.Text = CInt(txtTESTRESULT.Text).ToString("##0")
                txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTESTRESULT.SelectAll()
                txtTESTRESULT.BackColor = Color.LightPink
                Exit Sub
            End Try

        End If

        CheckData()
    End Sub

    ''' <summary>
    ''' Dependency level on Enter. Only "1", "2" or "3" is accepted: a valid value turns yellow and
    ''' checks the matching option button, and anything else turns pink and leaves the buttons
    ''' alone. Focus moves to the provider box either way, and CheckData is not called.
    ''' </summary>
    Private Sub txtDEPENDENT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDEPENDENT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtDEPENDENT.Text <> "" Then

                    Dim predefinedValues As String() = New String(2) {"1", "2", "3"}

                    If Array.IndexOf(predefinedValues, txtDEPENDENT.Text) = -1 Then
                        txtDEPENDENT.BackColor = Color.LightPink
                    Else
                        txtDEPENDENT.BackColor = Color.FromArgb(255, 255, 128)
                        Select Case txtDEPENDENT.Text
                            Case "1"
                                optDEPENDENT1.Checked = True
                            Case "2"
                                optDEPENDENT2.Checked = True
                            Case "3"
                                optDEPENDENT3.Checked = True
                            Case Else
                                optDEPENDENT1.Checked = False
                                optDEPENDENT2.Checked = False
                                optDEPENDENT3.Checked = False
                        End Select
                    End If

                End If

                txtPROVIDER.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same level check as the Enter handler when focus leaves.
    ''' </summary>
    Private Sub txtDEPENDENT_Leave(sender As Object, e As System.EventArgs) Handles txtDEPENDENT.Leave
        If txtDEPENDENT.Text <> "" Then

            Dim predefinedValues As String() = New String(2) {"1", "2", "3"}

            If Array.IndexOf(predefinedValues, txtDEPENDENT.Text) = -1 Then
                txtDEPENDENT.BackColor = Color.LightPink
            Else
                txtDEPENDENT.BackColor = Color.FromArgb(255, 255, 128)
                Select Case txtDEPENDENT.Text
                    Case "1"
                        optDEPENDENT1.Checked = True
                    Case "2"
                        optDEPENDENT2.Checked = True
                    Case "3"
                        optDEPENDENT3.Checked = True
                    Case Else
                        optDEPENDENT1.Checked = False
                        optDEPENDENT2.Checked = False
                        optDEPENDENT3.Checked = False
                End Select
            End If

        End If
    End Sub

    ''' <summary>
    ''' Provider on Enter. A non-empty code accepted by CheckPROVIDER is selected in the combo, and
    ''' focus moves to Save if Save is enabled. An unknown code shows an error, selects the text and
    ''' returns before CheckData. An empty box skips the check.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    If txtPROVIDER.Text <> "" Then

                        If CheckPROVIDER(txtPROVIDER.Text) = True Then
                            cboPROVIDER.SelectedValue = txtPROVIDER.Text
                            If cmdSave.Enabled = True Then cmdSave.Focus()
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPROVIDER.SelectAll()
                            Exit Sub
                        End If

                    End If
                Catch ex As Exception

                End Try

                CheckData()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same provider check when focus leaves; an unknown code returns before CheckData.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then

            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If

        End If

        CheckData()
    End Sub

    ''' <summary>
    ''' Writes the chosen provider code back into the text box, which is what Save reads.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub


    ''' <summary>
    ''' Sets chkData to True only when the test code passes CheckFUNCTIONAL and the score is
    ''' non-empty; the dependency level and provider do not affect it. For test "01" it also enables
    ''' Panel2 and derives the level from the score: 12 or more gives 1, 5 to 11 gives 2, 0 to 4
    ''' gives 3, and a negative score leaves the level as it was. Any other test disables Panel2.
    ''' </summary>
    Private Sub CheckData()

        chkData = True

        If txtFUNCTION_TEST.Text <> "" Then
            If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
                cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
                txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)
            Else
                txtFUNCTION_TEST.BackColor = Color.LightPink
                chkData = False
            End If
        Else
            chkData = False
            txtFUNCTION_TEST.BackColor = Color.LightPink
        End If

        If txtTESTRESULT.Text = "" Then
            txtTESTRESULT.BackColor = Color.LightPink
            chkData = False
        Else
            txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)

            '----------------------------------------
            ' ADL
            '----------------------------------------
            If txtFUNCTION_TEST.Text = "01" Then
                Panel2.Enabled = True
                ' Example: a score of 8 falls in the 5 to 11 band, so the second option is checked
                ' and the level box reads "2".
                If CInt(txtTESTRESULT.Text) >= 12 Then
                    optDEPENDENT1.Checked = True
                    txtDEPENDENT.Text = "1"
                ElseIf CInt(txtTESTRESULT.Text) >= 5 And CInt(txtTESTRESULT.Text) <= 11 Then
                    optDEPENDENT2.Checked = True
                    txtDEPENDENT.Text = "2"
                ElseIf CInt(txtTESTRESULT.Text) >= 0 And CInt(txtTESTRESULT.Text) <= 4 Then
                    optDEPENDENT3.Checked = True
                    txtDEPENDENT.Text = "3"
                End If
            Else
                Panel2.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each option click writes its level into txtDEPENDENT, which is the value Save stores.
    ''' </summary>
    Private Sub optDEPENDENT1_Click(sender As Object, e As System.EventArgs) Handles optDEPENDENT1.Click
        txtDEPENDENT.Text = "1"
    End Sub

    Private Sub optDEPENDENT2_Click(sender As Object, e As System.EventArgs) Handles optDEPENDENT2.Click
        txtDEPENDENT.Text = "2"
    End Sub

    Private Sub optDEPENDENT3_Click(sender As Object, e As System.EventArgs) Handles optDEPENDENT3.Click
        txtDEPENDENT.Text = "3"
    End Sub

    ''' <summary>
    ''' Loads the clicked row for editing. The ROWID comes from subitem 0 of the selected item, the
    ''' last one when several are selected, and is kept in tmpROWID and the shared fRowId. The
    ''' record is read again from m_functional by that ROWID, not from the list cells, and Save and
    ''' Delete are enabled only when it is found.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvItem As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvItem.SubItems(0).Text
            fRowId = tmpROWID
        Next

        ' ClearFunctional runs first so that fields this record leaves NULL do not keep values
        ' from the previous record.
        ClearFunctional()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_functional", " WHERE ROWID = '" & tmpROWID & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            ' DATE_SERV is shown as dd/MM/yyyy after the same year offset used elsewhere.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtFUNCTION_TEST.Text = ds.Tables(0).Rows(0)("FUNCTIONAL_TEST")

            If Not IsDBNull(ds.Tables(0).Rows(0)("SUB_TEST")) Then
                txtFUNCTION_SUB.Text = ds.Tables(0).Rows(0)("SUB_TEST")
                cboFUNCTIONAL_SUB.SelectedValue = txtFUNCTION_SUB.Text
            End If

            cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
            txtTESTRESULT.Text = ds.Tables(0).Rows(0)("TESTRESULT")

            If Not IsDBNull(ds.Tables(0).Rows(0)("DEPENDENT")) Then
                If ds.Tables(0).Rows(0)("DEPENDENT") <> "" Then
                    txtDEPENDENT.Text = ds.Tables(0).Rows(0)("DEPENDENT")

                    Select Case txtDEPENDENT.Text
                        Case "1"
                            optDEPENDENT1.Checked = True
                        Case "2"
                            optDEPENDENT2.Checked = True
                        Case "3"
                            optDEPENDENT3.Checked = True
                        Case Else
                            optDEPENDENT1.Checked = False
                            optDEPENDENT2.Checked = False
                            optDEPENDENT3.Checked = False
                    End Select

                End If
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            ' CODE_ID is a comma-separated list of error codes, which LoadValidateResult turns
            ' into the tooltip on lblErrorCode.
            If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CARE_GIVER")) Then
                txtCareGiver.Text = ds.Tables(0).Rows(0)("CARE_GIVER")
            End If

            ' The score-editor button appears only for test "01" or sub-test "01", matching the
            ' two dialogs cmdEdit_Click can open.
            If txtFUNCTION_TEST.Text = "01" Then
                cmdEdit.Visible = True
            ElseIf txtFUNCTION_SUB.Text = "01" Then
                cmdEdit.Visible = True
            Else
                cmdEdit.Visible = False
            End If


            ' CheckData recomputes chkData; for test "01" it also derives the level from the
            ' loaded score, which can replace the stored DEPENDENT just shown.
            CheckData()

            cmdDel.Enabled = True
            cmdSave.Enabled = True

        End If
        txtFUNCTION_TEST.Select()

    End Sub

    ''' <summary>
    ''' Empties the assessment edit fields and resets the provider combo to its first entry;
    ''' tmpROWID and the button states are left to the caller.
    ''' </summary>
    Private Sub ClearFunctional()

        txtFUNCTION_TEST.Text = ""
        txtFUNCTION_SUB.Text = ""
        txtDATE_SERV.Text = ""
        txtTESTRESULT.Text = ""
        txtDEPENDENT.Text = ""
        optDEPENDENT1.Checked = False
        optDEPENDENT2.Checked = False
        optDEPENDENT3.Checked = False
        txtPROVIDER.Text = ""
        cboPROVIDER.SelectedIndex = 0
        lblErrorCode.Text = ""
        txtCareGiver.Text = ""
        lblCareGiver.Text = ""

    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of error codes into descriptions from l_configcheck and sets
    ''' them, joined by commas, as the tooltip of lblErrorCode. Example: "E1,E2" makes two lookups
    ''' and a tooltip of the two descriptions joined by a comma. An empty argument returns before
    ''' the tooltip is touched. Lookup errors are swallowed, and whatever was built up to that point
    ''' is shown.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim errVal As String = ""

        tmpErrorDesc2 = ""
        Dim strErr() As String = Nothing
        Dim strErr1 As String = Nothing

        Try

            If strVal = "" Then
                Exit Sub
            End If

            strErr = strVal.Split(",")
            For Each strErr1 In strErr

                Dim dsErr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & strErr1 & "'")
                If dsErr.Tables(0).Rows.Count > 0 Then
                    errVal = dsErr.Tables(0).Rows(0)("ERROR_DESC").ToString()
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = errVal
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & errVal
                End If

            Next
        Catch ex As Exception

        End Try

        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes, so O'B\x becomes O''B\\x; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes the edited fields back to the m_functional row in tmpROWID. Save is enabled only
    ''' after a list row is clicked, so this handler updates an existing record and has no insert
    ''' path. When chkData is False the user must confirm. The row gets STATUS_AF '2' and a new
    ''' D_UPDATE, then the edit fields are cleared and the list reloaded.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        If chkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else

            End If
        End If

        Dim tmpFUNC As String = txtFUNCTION_TEST.Text
        Dim tmpTESTRESULT As String = txtTESTRESULT.Text
        Dim tmpDepend As String = txtDEPENDENT.Text
        ' Underscores are stripped from the provider code, as the mask is stripped from the CID.
        Dim tmpPRVD As String = txtPROVIDER.Text.Replace("_", "")
        ' MySQL_Sysdate is read as yyyyMMddHHmmss text. Its four year digits are lowered by 543
        ' and the ten digits after them are kept, which reverses the offset DisplayData adds when
        ' showing D_UPDATE. It is called twice, so the year and the rest come from separate reads.
        Dim tmpDup As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional", "FUNCTIONAL_TEST  = '" & SqlText(tmpFUNC) & "',TESTRESULT = '" & SqlText(tmpTESTRESULT) & "', DEPENDENT = '" & SqlText(tmpDepend) & "', PROVIDER = '" & SqlText(tmpPRVD) & "',D_UPDATE = '" & tmpDup & "',STATUS_AF = '2',CARE_GIVER = '" & SqlText(txtCareGiver.Text) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearFunctional()
        Call ShowDataPID()

    End Sub

    ''' <summary>
    ''' Soft delete after confirmation. The row stays in the table but gets STATUS_AF '8', a new
    ''' D_UPDATE and USER_REC from vUSERID, so the list query no longer returns it. Afterwards the
    ''' buttons are disabled, the edit fields cleared and the list reloaded.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else

            Dim tmpDup As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)


            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional", " STATUS_AF = '8', D_UPDATE = '" & tmpDup & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        End If
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearFunctional()
        Call ShowDataPID()
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd modally; nothing is passed to it here.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome reports its choice through pPID, which is then looked up like a
    ''' typed PID. pPID is cleared at the end unless the lookup found no person or several.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        pPID = ""
    End Sub

    ''' <summary>
    ''' ckFile is set to "FUNCTIONAL" and the edit fields are cleared before frmErrorList opens. A
    ''' PID the dialog leaves in pPID is placed in txtPID and looked up the same way as a typed PID.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As System.EventArgs) Handles cmdDataError.Click

        ckFile = "FUNCTIONAL"
        Call ClearFunctional()
        txtDATE_SERV.Text = ""
        Dim frm As New frmErrorList
        frm.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds1.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds1.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf ds1.Tables(0).Rows.Count > 1 Then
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
    ''' Opens the score dialog that matches the record: frmADLtest for test "01", frmKneeTest for
    ''' sub-test "01". fAdl is "1" only while the dialog is open. The score the dialog leaves in
    ''' fScore replaces the score box before CheckData recomputes the level.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As System.EventArgs) Handles cmdEdit.Click
        If txtFUNCTION_TEST.Text = "01" Then
            fAdl = "1"
            Dim frm As New frmADLtest
            frm.ShowDialog()
            fAdl = ""
            txtTESTRESULT.Text = fScore

        ElseIf txtFUNCTION_SUB.Text = "01" Then
            fAdl = "1"
            Dim frm As New frmKneeTest
            frm.ShowDialog()
            fAdl = ""
            txtTESTRESULT.Text = fScore
        End If

        CheckData()
    End Sub

    ''' <summary>
    ''' Passes the current PID through pPID to frmPersonHomeData and reads the chosen caregiver PID
    ''' from cvPID. The name label is filled through SELECT_NAME_PID, and an empty cvPID clears both
    ''' the box and the label.
    ''' </summary>
    Private Sub cmdProcSearch_Click(sender As Object, e As System.EventArgs) Handles cmdProcSearch.Click
        pPID = txtPID.Text
        Dim frm As New frmPersonHomeData
        frm.ShowDialog()

        If cvPID <> "" Then
            txtCareGiver.Text = cvPID
            lblCareGiver.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(cvPID)
        Else
            txtCareGiver.Text = ""
            lblCareGiver.Text = ""
        End If

    End Sub


End Class
