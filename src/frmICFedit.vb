' Provides an editor for a person's ICF assessment records: the user finds a person by PID, HN,
' CID or name, the person's details fill the top fields, and their m_icf rows fill ListView1.
' Every successful search stores the person's CID, in its stored form, in tmpCID and calls
' SearchData. SearchData sets the global pPID and then reaches ShowDataPID and DisplayData to list
' the records. Clicking a row copies its ROWID into tmpROWID and loads that row into the edit
' fields, where CheckData colours each field and sets chkData; cmdSave and cmdDel then update or
' mark that row by ROWID and reload the list. Dates are read by adding 543 to the stored year and
' written by subtracting it, and several values move through globals shared with dialog forms,
' such as pPID, vName, vLname and sICF_CODE.
Imports System.Globalization

Public Class frmICFedit

    ''' <summary>
    ''' CID of the current person in the form stored in m_person, which is what SearchData queries
    ''' with; SearchData then overwrites it with the decoded text.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so that txtCID_Leave skips its own lookup and the same
    ''' CID is not searched twice.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set to True just before frmPersonAdd is opened after a CID lookup finds nobody.
    ''' </summary>
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the last CheckData run; cmdSave_Click asks for confirmation when it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""

    ''' <summary>
    ''' ROWID of the m_icf row picked in ListView1; cmdSave and cmdDel act only on this row, and
    ''' both stay disabled until a row click has set it.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions that LoadValidateResult builds for the lblErrorCode tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Each search handler resets this to False, and SearchData lists the person's records only
    ''' while it is False.
    ''' </summary>
    Dim tmpShowData As Boolean = False

    ''' <summary>
    ''' Sets up ListView1 headers in the order DisplayData appends cells, binds the provider combo
    ''' to active providers, and puts focus on the search box chosen by the global vPSEARCH.
    ''' </summary>
    Private Sub frmICFedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""
        ' Save and delete stay off until a record row is clicked, since both act on tmpROWID.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        'SET HEADER LISTVIEW
        With ListView1
            ' Width 0 hides the ROWID column; ListView1_Click still reads it back from
            ' SubItems(0).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การประเมิน", 300, HorizontalAlignment.Left)
            .Columns.Add("ระดับการประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            ' CODE_ID is also kept at width 0, so it is present in each item but not visible.
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' When the global default provider is set, it prefills the provider code box.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
        End If

        ' Only m_provider rows with STATUS = '1' are listed, sorted by NAME; each shows the code,
        ' ' : ', the prename (empty via IFNULL when no prename matches), the name, a space and the
        ' surname.
        Dim xds As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo is bound only when at least one provider row comes back.
        If xds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = xds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Selecting the default provider by value keeps the combo in step with txtPROVIDER
                ' at start.
                .SelectedValue = vPROVIDER_ID
            End With
        End If

        If vPSEARCH = "1" Then
            'SEARCH BY PID
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            'SEARCH BY HN
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            'SEARCH BY CID
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            'SEARCH BY NAME
            txtName.Select()
        End If
    End Sub

#Region "SEARCH_DATA"
    'PID ENTER
    Private Sub txtPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        ' Looks up the typed PID among m_person rows not marked STATUS_AF '8'. An empty box passes
        ' focus to txtHN, the first step of the PID, HN, CID, name chain.
        Try
            If e.KeyCode = Keys.Enter Then
                ' Clearing the flag lets SearchData list this person's records.
                tmpShowData = False
                If txtPID.Text <> "" Then
                    'CHK IN DB
                    Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Exactly one match loads the person; more than one only warns, and none
                    ' clears the search boxes.
                    If xds.Tables(0).Rows.Count = 1 Then
                        'HAVE DATA
                        tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                        ' SearchData queries by the stored CID taken from the matched row, not by
                        ' the PID typed here.
                        SearchData()

                    Else
                        If xds.Tables(0).Rows.Count > 1 Then
                            'HAVE DATA MORE THAN 1
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            'NONE DATA
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' ClearData wipes the search boxes, including the PID just typed.
                            ClearData()
                            Exit Sub
                        End If
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    'HN ENTER
    Private Sub txtHN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        ' Same lookup as the PID handler but matching HN; an empty box passes focus on to txtCID.
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtHN.Text <> "" Then
                    'CHK IN DB
                    Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If xds.Tables(0).Rows.Count = 1 Then
                        'HAVE DATA
                        tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()

                    Else
                        If xds.Tables(0).Rows.Count > 1 Then
                            'HAVE DATA MORE THAN 1
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            'NONE DATA
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ClearData()
                            Exit Sub
                        End If
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    'CID ENTER
    Private Sub txtCID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        ' Underscores and spaces are stripped, and the rest is encoded with ModEnCrypt.Encode
        ' before it is compared, because m_person.CID holds the encoded form. When nothing
        ' matches, the user is offered frmPersonAdd instead of only a warning.
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Marks that Enter handled the lookup so the Leave handler does not repeat it.
                tmpEnter = True
                ' A CID made only of underscores and spaces counts as blank and moves focus to the
                ' name search, e.g. '1 234_' becomes '1234' but '___ _' becomes empty.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim xds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If xds.Tables(0).Rows.Count = 1 Then
                        'HAVE DATA
                        tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()

                    Else
                        If xds.Tables(0).Rows.Count > 1 Then
                            'HAVE DATA MORE THAN 1
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            'NONE DATA
                            If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                                Dim xCID As String = ""
                                xCID = txtCID.Text
                                ' The boxes are cleared before the add dialog opens, and no lookup
                                ' is run again after it closes.
                                ClearData()
                                tmpAdd = True
                                Dim xFrm As New frmPersonAdd
                                ' ShowDialog blocks until frmPersonAdd is closed.
                                xFrm.ShowDialog()

                            Else
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    'CID LEAVE
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        ' When focus leaves txtCID before Enter was pressed there, this runs the same encoded
        ' lookup and add prompt as the Enter path.
        If tmpEnter = False Then
            Dim xds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If xds.Tables(0).Rows.Count = 1 Then
                'HAVE DATA
                tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()

            Else
                If xds.Tables(0).Rows.Count > 1 Then
                    'HAVE DATA MORE THAN 1
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    'NONE DATA
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim xCID As String = ""
                        xCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim xFrm As New frmPersonAdd
                        xFrm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If

        End If
    End Sub

    'NAME ENTER
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        'SEARCH BY NAME IF PID HN CID ARE NULL
        Try
            ' Name search is offered only when the PID and CID boxes are blank and the global
            ' SearchForm is empty.
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' frmNameSearch gets the search text through this global, so it is set
                        ' before ShowDialog and cleared after; the picked person comes back in
                        ' pPID.
                        vName = txtName.Text
                        Dim xFrm As New frmNameSearch
                        xFrm.ShowDialog()
                        vName = ""
                        ' A non-empty pPID after the dialog closes is taken as the picked person
                        ' and is looked up again among rows not marked '8'.
                        If pPID <> "" Then
                            'CHK IN DB
                            Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If xds.Tables(0).Rows.Count = 1 Then
                                'HAVE DATA
                                tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()

                            Else
                                If xds.Tables(0).Rows.Count > 1 Then
                                    'HAVE DATA MORE THAN 1
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Else
                                    'NONE DATA
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    'LNAME ENTER
    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        'SEARCH BY NAME IF PID HN CID ARE NULL
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Same guard as the first-name search; the surname and the first name are both
                ' handed to the dialog.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        ' vName is filled as well so the dialog can match both parts; only vLname
                        ' is cleared after it closes.
                        vName = txtName.Text
                        Dim xFrm As New frmNameSearch
                        xFrm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            'CHK IN DB
                            Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If xds.Tables(0).Rows.Count = 1 Then
                                'HAVE DATA
                                tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()

                            Else
                                If xds.Tables(0).Rows.Count > 1 Then
                                    'HAVE DATA MORE THAN 1
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                Else
                                    'NONE DATA
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' ShowDataPID has already run inside SearchData with the pPID it set, so
                        ' clearing it here does not empty the list.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID into the header fields, decoding CID, NAME
    ''' and LNAME with ModEnCrypt.Decode, then lists their records and shows a photo. It also writes
    ''' the globals pPID and hHID and ends with focus on the service-date box.
    ''' </summary>
    Private Sub SearchData()
        ' Starts from blank search boxes so nothing from the previous person remains if the query
        ' returns no row.
        ClearData()
        Dim xds As DataSet
        Dim xPRENAME As String = ""
        xds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If xds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = xds.Tables(0).Rows(0).Item("PID").ToString
            ' pPID is the key ShowDataPID filters m_icf by, so it has to be set before ShowDataPID
            ' runs further down.
            pPID = txtPID.Text
            hHID = xds.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = xds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("CID")) Then
                ' From here on tmpCID holds the decoded text, and ShowImage queries m_image_person
                ' with this decoded value from txtCID.
                txtCID.Text = ModEnCrypt.Decode(xds.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("PRENAME")) Then
                xPRENAME = xds.Tables(0).Rows(0).Item("PRENAME").ToString

                ' The prename code is swapped for its name and is later prefixed to the first name
                ' with no space between.
                xPRENAME = Lc_Business.SELECT_NAME_PRENAME(xPRENAME)
            Else
                ' Nothing concatenates as an empty string, so the name then shows without a
                ' prefix.
                xPRENAME = Nothing
            End If

            If Not IsDBNull(xds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = xPRENAME & ModEnCrypt.Decode(xds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            'SHOW LNAME
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(xds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            'SHOW SEX
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = xds.Tables(0).Rows(0).Item("SEX").ToString
                ' Only codes 1 and 2 are mapped; any other code leaves txtSex as it was, since
                ' ClearData does not clear it.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            'SHOW BIRTH & AGE
            If Not IsDBNull(xds.Tables(0).Rows(0).Item("BIRTH")) And xds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is read as eight characters yyyyMMdd; Substring(0, 4) + 543 turns the year
                ' text into a number, and & joins the MMdd back, e.g. '19900215' becomes '2533' &
                ' '0215' = '25330215'.
                Dim sDateB As String = xds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4) + 543 & xds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                ' ParseExact uses CurrentCulture, so the calendar that reads the shifted year is
                ' the machine's current one.
                Dim mDate As Date = Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Dim FormattedD As String

                FormattedD = mDate.ToString("dd/MM/yyyy")
                ' Only a date that CheckDate accepts in dd/MM/yyyy form is shown and used for the
                ' age.
                If ModEnCrypt.CheckDate(FormattedD) = True Then
                    txtBIRTH.Text = Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim xBirth As Date = Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim YearX As Integer = 0
                    Dim MonthX As Integer = 0
                    Dim DayX As Integer = 0
                    Dim xAge As String = Nothing
                    If xBirth < Date.Now Then
                        ' The elapsed ticks become a Date counted from 1 January of year 1, so
                        ' subtracting 1 from its year, month and day gives the parts of the age.
                        ' Example: 400 days elapsed is 5 February of year 2, shown as 1 year, 1
                        ' month, 4 days.
                        Dim ts As TimeSpan = Date.Now - xBirth
                        Dim dt As Date = New Date(ts.Ticks)
                        YearX = dt.Year - 1
                        MonthX = dt.Month - 1
                        DayX = dt.Day - 1
                        txtAGE.Text = YearX.ToString & " ปี " & MonthX.ToString & " เดือน " & DayX.ToString & " วัน "
                        ' The age parts are also kept as text in tmpAge, tmpAgeM and tmpAgeD.
                        tmpAge = YearX.ToString
                        tmpAgeM = MonthX.ToString
                        tmpAgeD = DayX.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' A newly loaded person has no record row chosen yet, so save and delete are switched
            ' off again.
            cmdSave.Enabled = False
            cmdDel.Enabled = False

            ' The search handlers set tmpShowData to False, so this is the point where the
            ' person's records are listed.
            If tmpShowData = False Then
                ShowDataPID()
            End If

            'SHOW IMAGE
            If vImage = "0" Then
                ' With vImage '0', files under PicPer are tried in order: PID.png, PID.jpg,
                ' CID.png, CID.jpg, then a default by sex; the first that exists is used. Any
                ' other vImage reads the photo from the database through ShowImage.
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then

                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then

                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf xds.Tables(0).Rows(0).Item("SEX") = "1" Then
                    ' Any SEX value other than '1' gets the woman image.
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
            Else

                ShowImage()
            End If
        End If
        ' Focus moves to the service-date box, the first field of the record editor.
        txtDATE_SERV.Select()
    End Sub

    ''' <summary>
    ''' Shows the first IMG blob stored in m_image_person for the CID in txtCID; with no row, the
    ''' default picture is chosen by tmpSex, which SearchData has just set.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim data As Byte()

                ' The column is cast to a Byte array and decoded as an image; any failure is
                ' swallowed and the picture box keeps what it showed before.
                data = DirectCast(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim mstream As New System.IO.MemoryStream(data)


                Dim imageX As Image = Image.FromStream(mstream)
                PictureBox1.Image = imageX
                mstream.Close()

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
    ''' Blanks only the search and identity boxes; txtSex, the picture and the record list stay as
    ''' they are.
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
#End Region

    ''' <summary>
    ''' Lists each m_icf row for the global pPID not marked '8', joined to m_person for identity
    ''' columns and to l_icf for the code description, newest DATE_SERV first, and updates the count
    ''' label.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim ds As DataSet

        ' STATUS_AF exists in both tables, so the two are aliased STATUS_AF_A and STATUS_AF_B;
        ' DisplayData colours rows by STATUS_AF_A.
        ds = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEQ,DATE_SERV,ICF,A.QUALIFIER,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B,ICF_DESC", _
                                      "m_icf A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icf D ON(A.ICF = D.ICF_CODE)", _
                                      "WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' '#,##0' groups thousands, e.g. 1234 rows show as 1,234.
            Label16.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            'No Data
            ListView1.Items.Clear()
            ' An empty result clears the old rows so a previous person's records do not stay on
            ' screen.
            Label16.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Adds one ListView1 item per row, with ROWID as the item text and the other cells appended in
    ''' header order. Cells that fail to decode show an error text so one bad value does not stop
    ''' the list; any other exception ends the loop and is shown in a box titled Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Row() As String
        Dim iAge As Integer
        Dim iAgeM As Integer
        Dim iAgeD As Integer
        Dim AGE As String = ""
        Dim AGEM As String = ""
        Dim AGED As String = ""
        Dim sDateB As String
        Dim str2 As String

        Dim PreName As String = ""
        Dim PRENAMEX As String = ""
        Dim PID As String = ""
        Dim HN As String = ""
        Dim CID As String = ""
        Dim Name As String = ""
        Dim BIRTH As String = ""
        Dim DATE_SERV As String = ""
        Dim ICF As String = ""
        Dim QUALIFIER As String = ""

        Dim PROVIDER As String = ""
        Dim D_Update As String = ""
        Dim CODE_ID As String = ""
        Dim sDate As String = ""

        ' This parse runs before the Try, so an unexpected format from MySQL_Sysdate propagates to
        ' the caller.
        Dim mDate0 As Date = Date.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends redrawing while the rows are added, until EndUpdate after the
            ' loop.
            ListView1.BeginUpdate()
            Dim si As Integer
            For si = 0 To ds.Tables(0).Rows.Count - 1
                Dim row1 As DataRow = ds.Tables(0).Rows(si)
                sDate = si + 1
                Dim lvt1 As ListViewItem
                If Not IsDBNull(row1("ROWID")) Then lvt1 = ListView1.Items.Add(row1("ROWID")) Else lvt1 = ListView1.Items.Add("")

                If Not IsDBNull(row1("PID")) Then lvt1.SubItems.Add(row1("PID")) Else lvt1.SubItems.Add("-")
                If Not IsDBNull(row1("HN")) Then lvt1.SubItems.Add(row1("HN")) Else lvt1.SubItems.Add("-")

                ' CID is decoded per row; a decode failure puts an error text in the cell instead
                ' of stopping the loop.
                If row1("CID") <> "" Then
                    Try

                        CID = ModEnCrypt.Decode(row1("CID"))
                        lvt1.SubItems.Add(CID)
                    Catch ex As Exception
                        CID = ""
                        lvt1.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvt1.SubItems.Add("")
                End If
                'SHOW PRENAME,NAME,LNAME
                If Not IsDBNull(row1("PRENAME")) Then PRENAMEX = Lc_Business.SELECT_NAME_PRENAME(row1("PRENAME"))
                Try
                    ' The prename, decoded first name, a space and decoded surname form one cell;
                    ' a decode failure puts the error text there.
                    Name = PRENAMEX & ModEnCrypt.Decode(row1("NAME")) & " " & ModEnCrypt.Decode(row1("LNAME"))
                    lvt1.SubItems.Add(Name)
                Catch ex As Exception
                    Name = ""
                    lvt1.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                'BIRTH
                If IsDBNull(row1("BIRTH")) Then
                    lvt1.SubItems.Add("")
                Else
                    ' Same year shift as SearchData, e.g. '20010630' becomes '25440630'.
                    sDateB = row1("BIRTH").ToString.Substring(0, 4) + 543 & row1("BIRTH").ToString.Substring(4, 4)

                    Dim mDate As Date = Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim FormattedDate As String

                    FormattedDate = mDate.ToString("dd/MM/yyyy")
                    'CHECK DATE
                    If ModEnCrypt.CheckDate(FormattedDate) = True Then
                        Dim xBirth As Date = Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim YearX As Integer = 0
                        Dim MonthX As Integer = 0
                        Dim DayX As Integer = 0
                        Dim xAge As String = Nothing
                        If xBirth < Date.Now Then


                            ' Same tick-based age as SearchData; a birth date that is not before
                            ' now gets the invalid-date text instead.
                            Dim ts As TimeSpan = Date.Now - xBirth
                            Dim dt As Date = New Date(ts.Ticks)

                            YearX = dt.Year - 1
                            MonthX = dt.Month - 1
                            DayX = dt.Day - 1

                            xAge = YearX.ToString & " ปี " & MonthX.ToString & " เดือน " & DayX.ToString & " วัน "

                        Else
                            xAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' Birth date and age are appended as two cells; the else branch adds two
                        ' blank cells so the later columns keep their positions.
                        lvt1.SubItems.Add(Date.ParseExact(sDateB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvt1.SubItems.Add(xAge)
                    Else
                        lvt1.SubItems.Add("")
                        lvt1.SubItems.Add("")
                    End If
                End If

                'DATE_SERV
                If Not IsDBNull(row1("DATE_SERV")) Then
                    If row1("DATE_SERV") <> "" Then
                        ' DATE_SERV gets the same 543-year shift, and CheckDate then chooses
                        ' between the formatted date and an error text.
                        Dim xDate1 As Date = Date.ParseExact(row1("DATE_SERV").ToString.Substring(0, 4) + 543 & row1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim xd1 As Boolean = ModEnCrypt.CheckDate(xDate1.ToString("dd/MM/yyyy"))
                        If xd1 = True Then
                            Dim xD2 As Date = Date.ParseExact(row1("DATE_SERV").ToString.Substring(0, 4) + 543 & row1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            DATE_SERV = xD2.ToString("d MMM yyyy")
                            lvt1.SubItems.Add(DATE_SERV)

                        Else
                            lvt1.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If

                    Else
                        DATE_SERV = ""
                        lvt1.SubItems.Add("-")
                    End If

                Else
                    lvt1.SubItems.Add("-")
                End If
                'ICF
                If Not IsDBNull(row1("ICF")) Then
                    ' The ICF cell shows the code with its l_icf description in brackets, as code
                    ' (description).
                    ICF = row1("ICF") & " (" & row1("ICF_DESC") & ")"
                    lvt1.SubItems.Add(ICF)
                Else
                    ICF = ""
                    lvt1.SubItems.Add("")
                End If
                'QUALIFIER
                If Not IsDBNull(row1("QUALIFIER")) Then lvt1.SubItems.Add(row1("QUALIFIER")) Else lvt1.SubItems.Add("-")
                'SHOW PROVIDER
                If Not IsDBNull(row1("PROVIDER")) Then
                    ' The provider code is shown as the name returned by SELECT_NAME_PROVIDER.
                    lvt1.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(row1("PROVIDER")))
                Else
                    lvt1.SubItems.Add("")
                End If
                'D_UPDATE
                If Not IsDBNull(row1("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is fourteen characters yyyyMMddHHmmss; the year gets +543 and
                        ' the remaining ten characters are kept, e.g. '20240101083000' becomes
                        ' '25670101083000'.
                        lvt1.SubItems.Add(Date.ParseExact(row1("D_UPDATE").ToString.Substring(0, 4) + 543 & row1("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        lvt1.SubItems.Add("")
                    End Try
                    lvt1.SubItems.Add("")
                Else
                    lvt1.SubItems.Add("")
                End If

                'SHOW ErroCODE
                If Not IsDBNull(row1("CODE_ID")) Then lvt1.SubItems.Add(row1("CODE_ID")) Else lvt1.SubItems.Add("")
                ' Even-indexed rows get a light stripe; a row whose m_icf STATUS_AF is '0' is then
                ' repainted orange, over the stripe.
                If lvt1.Index Mod 2 = 0 Then lvt1.BackColor = Color.MintCream
                If Not IsDBNull(row1("STATUS_AF_A")) Then
                    If row1("STATUS_AF_A") = "0" Then
                        lvt1.BackColor = Color.Orange
                    End If

                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked record into the edit fields; the loop keeps the ROWID of the last selected
    ''' item, and with nothing selected tmpROWID keeps its earlier value.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For Each itms As ListViewItem In ListView1.SelectedItems
            tmpROWID = itms.SubItems(0).Text
        Next
        ' ClearICF runs first so fields the row leaves null show blank rather than the previous
        ' record's values.
        ClearICF()
        'SHOW DETAIL IN BOTTOM
        Dim xds As DataSet = Lc_Business.SELECT_TABLE("* ", "m_icf", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
        If xds.Tables(0).Rows.Count > 0 Then
            ' The stored DATE_SERV is shifted +543 and shown as dd/MM/yyyy, the format that
            ' CheckData and the date handlers read back.
            Dim sDate As Date = Date.ParseExact(xds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543 & xds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            txtDATE_SERV.Text = sDate.ToString("dd/MM/yyyy")

            txtDISABID.Text = xds.Tables(0).Rows(0).Item("DISABID")
            'SHOW CODE ICF,QUALIFIER,PROVIDER
            txtICF.Text = xds.Tables(0).Rows(0).Item("ICF")
            ' The ICF name and the qualifier description come from lookups, not from the row
            ' itself.
            lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)

            lblQUALIFIER.Text = xds.Tables(0).Rows(0).Item("QUALIFIER")
            lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)

            If Not IsDBNull(xds.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = xds.Tables(0).Rows(0).Item("PROVIDER")
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so this
                ' does not write back into txtPROVIDER.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            If Not IsDBNull(xds.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = xds.Tables(0).Rows(0).Item("CODE_ID")
                ' CODE_ID holds comma-separated error codes that LoadValidateResult turns into the
                ' label tooltip.
                LoadValidateResult(lblErrorCode.Text)
            End If
            ' CheckData colours the loaded fields and sets chkData before save is enabled.
            CheckData()

            cmdDel.Enabled = True
            cmdSave.Enabled = True
        End If
        txtDISABID.Select()

    End Sub

    Private Sub ClearICF()
        txtDISABID.Text = ""
        txtDATE_SERV.Text = ""
        txtICF.Text = ""
        lblICF.Text = ""
        lblQUALIFIER.Text = ""
        lblQUALIFIER_DESC.Text = ""
        txtPROVIDER.Text = ""
        ' SelectedIndex 0 needs the provider combo to hold at least one item.
        cboPROVIDER.SelectedIndex = 0
        lblErrorCode.Text = ""
    End Sub

    ''' <summary>
    ''' Splits the comma-separated codes, looks each up in l_configcheck and joins the descriptions
    ''' with commas into the lblErrorCode tooltip, e.g. 'E1,E2' gives two lookups and a tooltip of
    ''' both descriptions. An empty string returns before the tooltip is set, so the tooltip keeps
    ''' its earlier text.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim ErrorCode As String = ""
        Dim sd As DataSet

        tmpErrorDesc2 = ""
        Try
            If strVal = "" Then
                Exit Sub
            End If
            Dim strArray() As String = strVal.Split(",")
            Dim str As String
            For Each str In strArray
                'check lookup table
                sd = Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(str) & "'")
                If sd.Tables(0).Rows.Count > 0 Then
                    ErrorCode = sd.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = ErrorCode
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & ErrorCode
                End If
            Next
        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    ''' <summary>
    ''' Validates the record editor, painting each checked field pink when it fails and light yellow
    ''' when it passes, and sets chkData to False on any failure. The date must be non-blank, pass
    ''' CheckDate and, after dropping 543 years, pass CheckDateToday; the ICF code must pass
    ''' CheckICF; the qualifier must be one of 0, 1, 2, 3, 4, 8 or 9. The provider is not checked
    ''' here.
    ''' </summary>
    Private Sub CheckData()
        chkData = True

        ' Removing slashes and underscores lets a date box that holds only separators count as
        ' blank.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        Else
            If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                chkData = False
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                'check date today
                Dim bDate As Date = CDate(txtDATE_SERV.Text)
                ' CDate reads the dd/MM/yyyy text with the current culture and the year then drops
                ' by 543, e.g. '15/05/2567' is checked as '20240515'.
                Dim bDate1 As Date = bDate.AddYears(-543)
                If ModEnCrypt.CheckDateToday(bDate1.ToString("yyyyMMdd")) = False Then
                    chkData = False
                    txtDATE_SERV.BackColor = Color.LightPink
                Else
                    txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
                End If

            End If
        End If

        If txtICF.Text <> "" Then
            If ModEnCrypt.CheckICF(txtICF.Text) = True Then
                txtICF.BackColor = Color.FromArgb(255, 255, 128)
            Else
                chkData = False
                txtICF.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtICF.BackColor = Color.LightPink
        End If

        If lblQUALIFIER.Text.Replace("_", "") = "" Then
            chkData = False
            lblQUALIFIER.BackColor = Color.LightPink
        Else

            ' Seven allowed qualifier codes; IndexOf returns -1 for anything else, such as '5' or
            ' '12'.
            Dim sQUALIFIER As String() = New [String](6) {"0", "1", "2", "3", "4", "8", "9"}

            If Array.IndexOf(sQUALIFIER, lblQUALIFIER.Text) = -1 Then
                chkData = False
                lblQUALIFIER.BackColor = Color.LightPink
            Else

                lblQUALIFIER.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter in the disability ID box moves on to the service date.
    ''' </summary>
    Private Sub txtDISABID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDISABID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the disability ID box always sends focus to the service date.
    ''' </summary>
    Private Sub txtDISABID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDISABID.Leave
        txtDATE_SERV.Select()
    End Sub

    ''' <summary>
    ''' On Enter, a non-blank date is checked for format and then against today after the 543-year
    ''' shift. A failure warns, clears the box, refocuses it and recolours through CheckData; a
    ''' valid or blank date recolours and moves on to txtICF.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        CheckData()
                        Exit Sub
                    Else
                        'check date today
                        Dim bDate As Date = CDate(txtDATE_SERV.Text)
                        Dim bDate1 As Date = bDate.AddYears(-543)
                        If ModEnCrypt.CheckDateToday(bDate1.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.Select()
                            CheckData()
                            Exit Sub
                        End If

                    End If
                End If
                CheckData()
                txtICF.Select()
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same checks as the Enter path when leaving the box, but focus is not pulled back.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()

                CheckData()
                Exit Sub
            Else
                'check date today
                Dim bDate As Date = CDate(txtDATE_SERV.Text)
                Dim bDate1 As Date = bDate.AddYears(-543)
                If ModEnCrypt.CheckDateToday(bDate1.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()

                    CheckData()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The picker is only made visible here; its handlers copy its value into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Written as dd/MM/yyyy, the format the date checks read back.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Losing focus commits the picker value and returns focus to the date box.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub
    ''' <summary>
    ''' Each value change updates the date text right away.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

    End Sub

    ''' <summary>
    ''' Looks up the ICF name; only a code that passes CheckICF fills the qualifier and its
    ''' description, after which the fields are recoloured and focus goes to the provider box.
    ''' </summary>
    Private Sub txtICF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtICF.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
                If ModEnCrypt.CheckICF(txtICF.Text) = True Then

                    lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
                    lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)
                End If

                CheckData()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leave, the name and qualifier are refreshed from the code without the CheckICF guard and
    ''' without the qualifier description, then the fields are recoloured and focus goes to the
    ''' provider box.
    ''' </summary>
    Private Sub txtICF_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtICF.Leave
        lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
        lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
        CheckData()
        txtPROVIDER.Select()
    End Sub

    ''' <summary>
    ''' frmICFcode hands back its pick through the global sICF_CODE; an empty value leaves the ICF
    ''' fields as they were.
    ''' </summary>
    Private Sub cmdICF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdICF.Click
        Dim xFrm As New frmICFcode
        xFrm.ShowDialog()
        If sICF_CODE <> "" Then
            txtICF.Text = sICF_CODE
            lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
            lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
            lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)

        End If
        txtPROVIDER.Select()
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter accepts a code that passes CheckPROVIDER, selects the matching combo entry and jumps
    ''' to Save when Save is enabled. A rejected code is selected for retyping and CheckData is
    ''' skipped.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        If cmdSave.Enabled = True Then cmdSave.Focus()
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same provider check when leaving the box; a valid code syncs the combo and recolours the
    ''' fields.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, so copying the value back here never
    ''' loops with the SelectedValue assignments elsewhere.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub

    ''' <summary>
    ''' After confirmation, marks the chosen m_icf row with STATUS_AF '8' instead of removing it;
    ''' each query in this form filters out '8', so the row drops from the list on reload.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' MySQL_Sysdate gives yyyyMMddHHmmss; 543 is subtracted from the year and the ten
        ' remaining characters are kept, e.g. '25670101083000' becomes '20240101083000'.
        Dim mDate As String = Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' The user ID and update time are stored with the mark, and only the row in tmpROWID is
        ' touched.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_icf", " STATUS_AF = '8', D_UPDATE = '" & mDate & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ' The editor is reset and the list is reloaded for the current pPID.
        ClearICF()
        ShowDataPID()
    End Sub

    ''' <summary>
    ''' Writes the disability ID, ICF code, qualifier and provider back to the m_icf row in tmpROWID
    ''' with a fresh D_UPDATE and STATUS_AF '2', then clears the editor and reloads the list. When
    ''' the last CheckData failed, the user must confirm saving incomplete data.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If chkData <> True Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' The dd/MM/yyyy text becomes yyyyMMdd and its year drops by 543, e.g. '15/05/2567' gives
        ' '25670515' and then '20240515'.
        Dim DATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        DATE_SERV = DATE_SERV.ToString.Substring(0, 4) - 543 & DATE_SERV.ToString.Substring(4, 4)

        Dim DISABID As String = txtDISABID.Text
        Dim ICF As String = txtICF.Text
        Dim QUALIFIER As String = lblQUALIFIER.Text

        Dim PROVIDER As String = txtPROVIDER.Text

        ' Same time conversion as in cmdDel_Click.
        Dim D_Update As String = Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_icf", "DISABID = '" & SqlText(DISABID) & "',ICF = '" & SqlText(ICF) & "', QUALIFIER = '" & SqlText(QUALIFIER) & "', PROVIDER = '" & SqlText(PROVIDER) & "',D_UPDATE = '" & D_Update & "',STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearICF()
        ShowDataPID()
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes, e.g. It's becomes It''s and a\b becomes a\\b; Nothing is returned as it is.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

#Region "Other_Button"

    ''' <summary>
    ''' Opens the person form as a modal dialog; nothing on this form is reloaded afterwards.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim xFrm As New frmPersonAdd
        xFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome hands back its pick in the global pPID, which is then looked up like
    ''' the other searches.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim xFrm As New frmSearchPersonFromHome
        xFrm.ShowDialog()

        If pPID <> "" Then
            'CHK IN DB
            Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If xds.Tables(0).Rows.Count = 1 Then
                'HAVE DATA
                tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()

            Else
                If xds.Tables(0).Rows.Count > 1 Then
                    'HAVE DATA MORE THAN 1
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    'NONE DATA
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        End If
        ' Reached only when the dialog returned nothing or exactly one person was found; the
        ' warning branches exit first and leave pPID as the dialog set it.
        pPID = ""
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' Sets the global ckFile to 'ICF' before frmErrorList opens, after clearing the editor and
        ' the service date.
        ckFile = "ICF"

        ClearICF()
        txtDATE_SERV.Text = ""

        Dim xFrm As New frmErrorList
        xFrm.ShowDialog()

        ' A PID picked in the error list is copied into txtPID and looked up the same way as a
        ' typed PID.
        If pPID <> "" Then
            txtPID.Text = pPID
            'CHK IN DB
            Try
                Dim xds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If xds.Tables(0).Rows.Count = 1 Then
                    'HAVE DATA
                    tmpCID = xds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()

                Else
                    If xds.Tables(0).Rows.Count > 1 Then
                        'HAVE DATA MORE THAN 1
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        'NONE DATA
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region


End Class
