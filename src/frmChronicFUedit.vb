' Lets a user find one person and review, correct or soft-delete that person's chronic follow-up
' visits in m_chronicfu. Every search route (PID, HN, CID, name, household picker, error list)
' ends by putting the person's stored CID in tmpCID and calling SearchData. SearchData fills the
' identity fields, age and photo, sets the shared pPID, and calls Showdata, which lists the visits
' through DisplayData. Clicking a visit runs ListViewAction, which loads that row into the edit
' boxes, remembers its ROWID and runs CheckData. Each edit box reformats itself on Enter or Leave
' and calls CheckData again, and SaveData and cmdDel_Click then write to the remembered ROWID and
' reload the list.
Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' Besides the fields below, the form reads and writes shared globals that other dialogs also use,
''' among them pPID, hHID, vName, vLname, ckFile, sPROVIDER, vPSEARCH and vImage.
''' </summary>
Public Class frmChronicFUedit

    ''' <summary>
    ''' Holds the CID exactly as stored in m_person (the ModEnCrypt-encoded form) when a lookup
    ''' hands off to SearchData. SearchData queries with it and then replaces it with the decoded
    ''' text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID. txtCID_Leave runs its own lookup only while this is
    ''' False, and nothing in this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set to True just before frmPersonAdd is opened from a CID lookup that found no person.
    ''' </summary>
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the last loaded person, where '1' and '2' are the values the code maps to text.
    ''' ShowImage uses it to choose the default picture when no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Years of the age last computed by SearchData, kept as text together with the month and day
    ''' parts below.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' ROWID of the visit last picked in ListView1. SaveData and cmdDel_Click update exactly this
    ''' row, so ListViewAction must have run before either of them.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Set to True once ListViewAction has loaded a visit row into the edit boxes.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    Dim tmpDATE_SERV As String = ""
    ''' <summary>
    ''' Result of the last CheckData pass. It is True only when every validated field passed.
    ''' SaveData asks for confirmation before writing when it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of
    ''' lblErrorCode.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""

    ''' <summary>
    ''' F12 resets the form. The form receives keys typed inside child controls only when its
    ''' KeyPreview property is on.
    ''' </summary>
    Private Sub frmChronicFUedit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ' Both the identity fields and the visit edit fields are cleared. Focus then goes
                ' to the search box chosen by vPSEARCH: '1' PID, '2' HN, '3' CID, '4' name. Any
                ' other value leaves focus where it is.
                ClearData()
                ClearDataChronicFU()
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
    ''' Builds the visit list columns, fills the provider combo with active providers, and keeps
    ''' Save and Delete off until a visit is picked.
    ''' </summary>
    Private Sub frmChronicFUedit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsPro As DataSet
        lblErrorCode.Text = ""
        With ListView1
            ' The zero-width columns (ROWID, DATE_SERV, CODE_ID) are hidden but still hold raw
            ' values. ListViewAction reads ROWID back from SubItems(0), and DisplayData adds
            ' sub-items in this exact column order, so the two lists must change together.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 100, HorizontalAlignment.Left)
            .Columns.Add("การตรวจเท้า", 100, HorizontalAlignment.Left)
            .Columns.Add("การตรวจตา", 100, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Only providers with STATUS '1' are listed. Each label reads "PROVIDER : prename name
        ' lname". The LEFT JOIN together with IFNULL keeps a provider whose prename code has no
        ' match, showing it with an empty prename.
        dsPro = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' With no active providers the combo stays unbound, but txtPROVIDER still receives
        ' sPROVIDER below.
        If dsPro.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsPro.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects the provider held in the shared sPROVIDER. If that code is not among
                ' the active rows, the combo keeps its first item instead.
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER

        ' Save and Delete act on tmpROWID, so they stay disabled until ListViewAction loads a row.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter looks up a person by PID, ignoring rows with STATUS_AF '8', which is the value
    ''' cmdDel_Click writes to mark deletions. Exactly one match loads that person. Several matches
    ''' show an error and load nothing. No match clears the identity fields. An empty box passes
    ''' focus on to HN, so the boxes chain PID, then HN, then CID, then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim dsPerson As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    dsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + MySqlHelper.EscapeString(txtPID.Text) + "'  AND STATUS_AF <> '8' ")
                    If dsPerson.Tables(0).Rows.Count = 1 Then
                        ' The CID taken from the row is the stored, encoded value, which
                        ' SearchData compares directly against m_person.CID.
                        tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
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
    ''' Same lookup pattern as txtPID_KeyDown, keyed on HN. An empty box moves focus on to the CID
    ''' box.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim dsPerson As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    dsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" + MySqlHelper.EscapeString(txtHN.Text) + "' AND STATUS_AF <> '8' ")
                    If dsPerson.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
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
    ''' The CID box is masked. Underscores and spaces are stripped before testing, so a partly
    ''' filled mask such as "12 34_ _" becomes "1234". Only when nothing is left does focus move on
    ''' to the name box.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim dsCID As DataSet
        Dim tmpPID As String
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter has handled this box, so the Leave handler that follows when
                ' focus moves does not repeat the lookup.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The typed number is passed through ModEnCrypt.Encode before comparing,
                    ' because m_person.CID holds the encoded form. The returned CID is therefore
                    ' already in the form SearchData expects.
                    dsCID = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" + MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) + "' AND STATUS_AF <> '8' ")
                    If dsCID.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsCID.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsCID.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        ' With no match, the user may add a new person. The identity fields are
                        ' cleared first, and frmPersonAdd opens modally.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            tmpPID = ""
                            tmpPID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim fPerson As New frmPersonAdd
                            fPerson.ShowDialog()
                        Else
                            Return
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same encoded-CID lookup as the Enter path, but only while tmpEnter is False.
    ''' Leaving a CID with no match also offers to add a person.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim dsCID As DataSet
        Dim tmpPID As String
        If tmpEnter = False Then
            dsCID = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" + MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) + "' AND STATUS_AF <> '8' ")
            If dsCID.Tables(0).Rows.Count = 1 Then
                tmpCID = dsCID.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dsCID.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    tmpPID = ""
                    tmpPID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim fPerson As New frmPersonAdd
                    fPerson.ShowDialog()
                Else
                    Return
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A name search runs only when the PID and CID boxes and the shared SearchForm are all empty.
    ''' The typed name goes to frmNameSearch through vName. After that dialog closes, a non-empty
    ''' pPID is treated as the chosen person and resolved to a CID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim fNameSearch As New frmNameSearch
                        fNameSearch.ShowDialog()
                        ' vName is cleared so the next name search does not reuse this text.
                        vName = ""
                        If pPID <> "" Then
                            Dim dsPID As DataSet
                            dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + MySqlHelper.EscapeString(pPID) + "' AND STATUS_AF <> '8' ")
                            If dsPID.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsPID.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as txtName_KeyDown, but it passes both the first name (vName) and the last name
    ''' (vLname) to frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim fNameSearch As New frmNameSearch
                        fNameSearch.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim dsPID As DataSet
                            dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + MySqlHelper.EscapeString(pPID) + "' AND STATUS_AF <> '8' ")
                            If dsPID.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsPID.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If
                        End If
                        ' pPID is cleared only on this path, which covers a single match or an
                        ' empty pPID. The two Return branches above leave pPID as the dialog set
                        ' it.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID is in tmpCID into the identity fields, works out the age,
    ''' shows a photo, and then lists that person's visits. ClearData runs first so no value from a
    ''' previous person remains if a column is NULL.
    ''' </summary>
    Private Sub SearchData()
        Dim dsPerson As DataSet
        Dim tmpPRENAME As String = ""
        Dim tmpBirth As String
        Dim ThaiBirthYear As DateTime
        Dim DateBirth As DateTime
        Dim tmpDateDiff As String
        Dim tmpYear As Integer = 0
        Dim tmpMonth As Integer = 0
        Dim tmpDay As Integer = 0

        Call ClearData()
        ' tmpCID must hold the stored, encoded CID here, because it is compared directly against
        ' m_person.CID.
        dsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" + MySqlHelper.EscapeString(tmpCID) + "' AND STATUS_AF <> '8' ")
        If dsPerson.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsPerson.Tables(0).Rows(0).Item("PID").ToString
            ' Showdata selects visits by pPID, so this assignment has to happen before Showdata is
            ' called at the end of this method.
            pPID = txtPID.Text
            ' Household id of the loaded person, placed in the shared hHID.
            hHID = dsPerson.Tables(0).Rows(0).Item("HID").ToString
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("HN")) = False Then
                txtHN.Text = dsPerson.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("CID")) = False Then
                ' From here on txtCID and tmpCID both hold the decoded number. ShowImage and the
                ' photo file lookups use this decoded text.
                txtCID.Text = ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("PRENAME")) = False Then
                tmpPRENAME = dsPerson.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The prename code is turned into its text by SELECT_NAME_PRENAME and prefixed to
                ' the decoded first name. When PRENAME is NULL, tmpPRENAME is Nothing and the +
                ' joins only the name.
                tmpPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPRENAME)
            Else
                tmpPRENAME = Nothing
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("NAME")) = False Then
                txtName.Text = tmpPRENAME + ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("LNAME")) = False Then
                txtLName.Text = ModEnCrypt.Decode(dsPerson.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("SEX")) = False Then
                tmpSex = dsPerson.Tables(0).Rows(0).Item("SEX").ToString
                ' Only codes '1' and '2' produce text. Any other code leaves txtSex as ClearData
                ' left it, which is empty.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If IsDBNull(dsPerson.Tables(0).Rows(0).Item("BIRTH")) = False And dsPerson.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd, and 543 is added to its year. For example, "19850312"
                ' becomes "2528" & "0312" = "25280312". CDbl is applied to the year part before
                ' adding 543, so the addition is numeric.
                tmpBirth = CDbl(dsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                ' ParseExact reads the shifted year through the current culture's calendar. The
                ' +543 shift therefore yields the real birth date only when that calendar counts
                ' Buddhist-era years.
                DateBirth = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The parsed date is checked again through ModEnCrypt.CheckDate in dd/MM/yyyy
                ' form. If the check fails, the field shows the invalid-date message instead of an
                ' age.
                If ModEnCrypt.CheckDate(DateBirth.ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    ThaiBirthYear = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    tmpYear = 0
                    tmpMonth = 0
                    tmpDay = 0
                    tmpDateDiff = Nothing
                    ' A birth date that is not in the past shows the invalid-date message and
                    ' computes no age.
                    If ThaiBirthYear < Date.Now Then
                        Dim ageSpan As TimeSpan = System.DateTime.Now - ThaiBirthYear
                        ' The elapsed TimeSpan is turned into a DateTime counted from 1 January of
                        ' year 1. Subtracting 1 from its year, month and day gives the age. For
                        ' example, 400 days lands on year 2, February 5, which shows as 1 year, 1
                        ' month, 4 days. Months are measured with the month lengths of years 1 and
                        ' 2, not with those of the person's own birth months.
                        Dim dt As Date = New System.DateTime(ageSpan.Ticks)
                        tmpYear = dt.Year - 1
                        tmpMonth = dt.Month - 1
                        tmpDay = dt.Day - 1
                        txtAGE.Text = tmpYear.ToString + " ปี " + tmpMonth.ToString + " เดือน " + tmpDay.ToString + " วัน "
                        tmpAge = tmpYear.ToString
                        tmpAgeM = tmpMonth.ToString
                        tmpAgeD = tmpDay.ToString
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
            ' is PID.png, PID.jpg, CID.png and then CID.jpg, with a default picture by sex as the
            ' last fallback. Any other vImage value reads the picture from the database through
            ' ShowImage instead.
            If vImage = "0" Then
                If File.Exists(PicPer + txtPID.Text + ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".png")
                ElseIf File.Exists(PicPer + txtPID.Text + ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".jpg")
                ElseIf File.Exists(PicPer + txtCID.Text + ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".png")
                ElseIf File.Exists(PicPer + txtCID.Text.Replace(" ", "") + ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".jpg")
                Else
                    ' SEX '1' gets man.png. Every other value gets woman.png.
                    If dsPerson.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer + "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer + "woman.png")
                    End If
                End If
            Else
                Call ShowImage()
            End If
            ' The visit list is emptied and focus is put in the date box before Showdata refills
            ' the list for the new pPID.
            ListView1.Items.Clear()
            txtDATE_SERV.Select()
            Call Showdata()
        End If
    End Sub

    ''' <summary>
    ''' Reads the person's IMG bytes from m_image_person, keyed by the decoded CID in txtCID, and
    ''' decodes them into the picture box. If decoding throws, the exception is ignored and the
    ''' previous picture stays. If there is no image row, a default picture is chosen by tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsImg As DataSet
        dsImg = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & MySqlHelper.EscapeString(txtCID.Text) & "'")
        If dsImg.Tables(0).Rows.Count > 0 Then
            Try
                Dim img As Image
                Dim imgDA() As Byte = CType(dsImg.Tables(0).Rows(0)("IMG"), Byte())
                ' The stored bytes are wrapped in a MemoryStream so that Image.FromStream can
                ' decode them in memory.
                Dim imgMS As New MemoryStream(imgDA)
                img = Image.FromStream(imgMS)
                Me.PictureBox1.Image = img
                imgMS.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer + "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer + "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only the identity text boxes. The picture, the visit list, the visit edit fields,
    ''' pPID and tmpCID are left untouched.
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
    ''' Lists every visit of pPID except those with STATUS_AF '8', newest DATE_SERV first. When the
    ''' person has no such visits, the list is simply emptied.
    ''' </summary>
    Private Sub Showdata()
        Dim dsCFU As DataSet
        dsCFU = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", " WHERE PID = '" + MySqlHelper.EscapeString(pPID) + "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If dsCFU.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsCFU)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Adds one list item per visit row. It adds eleven sub-items after the ROWID text, in the same
    ''' order as the columns built in frmChronicFUedit_Load. Codes are turned into readable text,
    ''' and NULL measurements show a fixed placeholder.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim rowData As DataRow
        Dim itemx As ListViewItem
        Dim DateRece As String = ""
        Dim strTimeS As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(i)
                ' ROWID becomes the item text, which is column 0. ListViewAction relies on this to
                ' find the selected row again.
                itemx = ListView1.Items.Add(rowData("ROWID"))
                If IsDBNull(rowData("DATE_SERV")) = False Then
                    itemx.SubItems.Add(rowData("DATE_SERV"))
                    ' The same +543 shift used for the birth date is applied to DATE_SERV here.
                    ' The hidden column keeps the raw yyyyMMdd value, and the visible column gets
                    ' the shifted date formatted as "d MMM yyyy".
                    itemx.SubItems.Add(DateTime.ParseExact(CDbl(rowData("DATE_SERV").ToString.Substring(0, 4)) + 543 & rowData("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    DateRece = DateTime.ParseExact(CDbl(rowData("DATE_SERV").ToString.Substring(0, 4)) + 543 & rowData("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    itemx.SubItems.Add("")
                    itemx.SubItems.Add("")
                End If
                If IsDBNull(rowData("WEIGHT")) = False Then
                    itemx.SubItems.Add(rowData("WEIGHT"))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                If IsDBNull(rowData("HEIGHT")) = False Then
                    itemx.SubItems.Add(rowData("HEIGHT"))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                If IsDBNull(rowData("WAIST_CM")) = False Then
                    itemx.SubItems.Add(rowData("WAIST_CM"))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                ' Blood pressure is shown as "SBP/DBP" only when both values are present, for
                ' example 130 and 85 give "130/85". If either is NULL, the placeholder is shown
                ' instead.
                If IsDBNull(rowData("SBP")) = False And IsDBNull(rowData("DBP")) = False Then
                    itemx.SubItems.Add(rowData("SBP") & "/" & rowData("DBP"))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                ' FOOT codes 1, 2, 3 and 9 have labels. Any other non-NULL code shows an empty
                ' cell.
                If IsDBNull(rowData("FOOT")) = False Then
                    If rowData("FOOT") = "1" Then
                        itemx.SubItems.Add("ปกติ")
                    ElseIf rowData("FOOT") = "2" Then
                        itemx.SubItems.Add("ไม่ตรวจ")
                    ElseIf rowData("FOOT") = "3" Then
                        itemx.SubItems.Add("ไม่ปกติ")
                    ElseIf rowData("FOOT") = "9" Then
                        itemx.SubItems.Add("ไม่ทราบ")
                    Else
                        itemx.SubItems.Add("")
                    End If
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                ' RETINA codes 1 to 4 distinguish normal and abnormal results by scope or camera,
                ' and codes 8 and 9 have their own labels. Any other code shows an empty cell.
                If IsDBNull(rowData("RETINA")) = False Then
                    If rowData("RETINA") = "1" Then
                        itemx.SubItems.Add("ปกติ (Scope)")
                    ElseIf rowData("RETINA") = "2" Then
                        itemx.SubItems.Add("ปกติ (Camera)")
                    ElseIf rowData("RETINA") = "3" Then
                        itemx.SubItems.Add("ผิดปกติ (Scope)")
                    ElseIf rowData("RETINA") = "4" Then
                        itemx.SubItems.Add("ผิดปกติ (Camera)")
                    ElseIf rowData("RETINA") = "8" Then
                        itemx.SubItems.Add("ไม่ตรวจ")
                    ElseIf rowData("RETINA") = "9" Then
                        itemx.SubItems.Add("ไม่ทราบ")
                    Else
                        itemx.SubItems.Add("")
                    End If
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                If IsDBNull(rowData("PROVIDER")) = False Then
                    ' The provider's name is fetched with a separate query for each row, so a long
                    ' visit list makes one call per visit.
                    itemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rowData("PROVIDER")))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                If IsDBNull(rowData("CODE_ID")) = False Then
                    itemx.SubItems.Add(rowData("CODE_ID"))
                Else
                    itemx.SubItems.Add("ไม่บันทึก")
                End If
                ' D_UPDATE is read as yyyyMMddHHmmss. Its date part is first validated through
                ' CheckDate, and then all 14 characters are parsed with the same +543 year shift.
                ' For example, "20240315143005" becomes "25670315143005" before parsing.
                If IsDBNull(rowData("D_UPDATE")) = False Then
                    If rowData("D_UPDATE") <> "" Then
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(CDbl(rowData("D_UPDATE").ToString.Substring(0, 4)) + 543 & rowData("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                            itemx.SubItems.Add("")
                        Else
                            itemx.SubItems.Add(DateTime.ParseExact(CDbl(rowData("D_UPDATE").ToString.Substring(0, 4)) + 543 & rowData("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        itemx.SubItems.Add("")
                    End If
                Else
                    itemx.SubItems.Add("")
                End If
                ' Even-indexed rows get a MintCream background. A row with STATUS_AF 0 is then
                ' painted orange, which overrides the stripe.
                If itemx.Index Mod 2 = 0 Then
                    itemx.BackColor = Color.MintCream
                End If
                If rowData("STATUS_AF") = 0 Then itemx.BackColor = Color.Orange
            Next
            ' If any row throws while being built, the catch below shows the message under the
            ' title Error002.
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the household search dialog. Afterwards, a non-empty pPID is resolved to a stored CID
    ''' and loaded, while an empty pPID leaves the form as it was.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim fSearchPersonFromHome As New frmSearchPersonFromHome
        fSearchPersonFromHome.ShowDialog()
        Dim dsPID As DataSet
        If pPID <> "" Then
            dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + MySqlHelper.EscapeString(pPID) + "' AND STATUS_AF <> '8' ")
            If dsPID.Tables(0).Rows.Count = 1 Then
                tmpCID = dsPID.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
        End If
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim fPerson As New frmPersonAdd
        fPerson.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clears the visit edit fields and sets ckFile to "CHRONICFU" before opening frmErrorList.
    ''' Afterwards, a non-empty pPID is copied into txtPID and that person is loaded.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        Call ClearDataChronicFU()
        ckFile = "CHRONICFU"
        Dim fERR As New frmErrorList
        fERR.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim dsPID As DataSet
            Try
                dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + MySqlHelper.EscapeString(txtPID.Text) + "'  AND STATUS_AF <> '8' ")
                If dsPID.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsPID.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClearData()
                    Return
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected visit into the edit boxes and enables Save and Delete. When several
    ''' items are selected, the loop keeps the last item's ROWID. If nothing is selected, the loop
    ''' does not run and tmpROWID keeps its earlier value.
    ''' </summary>
    Private Sub ListViewAction()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim Item As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = Item.SubItems(0).Text
        Next
        If tmpROWID <> "" Then
            Dim dsCF As DataSet
            ' The row is read again from m_chronicfu by ROWID rather than taken from the list
            ' text. This way the edit boxes receive raw codes and numbers instead of display
            ' labels.
            dsCF = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronicfu", " WHERE ROWID = '" + MySqlHelper.EscapeString(tmpROWID) + "'")
            If dsCF.Tables(0).Rows.Count > 0 Then
                ' The DATE_SERV item is an Object, so Substring and + 543 are resolved at run
                ' time. The four-character year converts to a number, and 543 is added numerically
                ' before the date is rebuilt and shown as dd/MM/yyyy.
                txtDATE_SERV.Text = DateTime.ParseExact(dsCF.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & dsCF.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' A NULL column leaves its box unchanged. The box then keeps whatever the previous
                ' selection or ClearDataChronicFU put there.
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("WEIGHT")) = False Then
                    txtWEIGHT.Text = dsCF.Tables(0).Rows(0).Item("WEIGHT")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("HEIGHT")) = False Then
                    txtHEIGHT.Text = dsCF.Tables(0).Rows(0).Item("HEIGHT")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("WAIST_CM")) = False Then
                    txtWAIST_CM.Text = dsCF.Tables(0).Rows(0).Item("WAIST_CM")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("SBP")) = False Then
                    txtSBP.Text = dsCF.Tables(0).Rows(0).Item("SBP")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("DBP")) = False Then
                    txtDBP.Text = dsCF.Tables(0).Rows(0).Item("DBP")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("FOOT")) = False Then
                    txtFOOT.Text = dsCF.Tables(0).Rows(0).Item("FOOT")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("RETINA")) = False Then
                    txtRETINA.Text = dsCF.Tables(0).Rows(0).Item("RETINA")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("PROVIDER")) = False Then
                    txtPROVIDER.Text = dsCF.Tables(0).Rows(0).Item("PROVIDER")
                End If
                If IsDBNull(dsCF.Tables(0).Rows(0).Item("CODE_ID")) = False Then
                    ' CODE_ID holds a comma-separated list of validation codes. It is shown in the
                    ' label, and LoadValidateResult turns it into the label's tooltip.
                    lblErrorCode.Text = dsCF.Tables(0).Rows(0).Item("CODE_ID")
                    Call LoadValidateResult(lblErrorCode.Text)
                End If
                ' CheckData colours the loaded values and sets chkData. The lines below then
                ' enable Save regardless of that result, and SaveData asks for confirmation when
                ' chkData is False.
                CheckData()
                tmpUpdate = True
            End If
            cmdSave.Enabled = True
            cmdDel.Enabled = True
        Else
            cmdSave.Enabled = False
            cmdDel.Enabled = False
        End If
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListViewAction()
    End Sub

    ''' <summary>
    ''' Validates the visit edit boxes. Each failing field turns LightPink and clears chkData, each
    ''' passing field turns LemonChiffon, and the Save button finally follows chkData. Numeric
    ''' checks use CInt, so a non-numeric value throws out of this method to whichever handler
    ''' called it.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        '=====================การตรวจเท้า=================================
        Dim strArr() As String = New String() {"1", "2", "3", "4", "9"}
        ' FOOT accepts 1, 2, 3, 4 and 9. A valid code also checks its matching option button, and
        ' there is no option button for 4.
        If Array.IndexOf(strArr, txtFOOT.Text) = -1 Then
            chkData = False
            txtFOOT.BackColor = Color.LightPink
        Else
            Dim tmpFOOT As String
            txtFOOT.BackColor = Color.LemonChiffon
            tmpFOOT = txtFOOT.Text
            If tmpFOOT = "1" Then optFOOT1.Checked = True
            If tmpFOOT = "2" Then optFOOT2.Checked = True
            If tmpFOOT = "3" Then optFOOT3.Checked = True
            If tmpFOOT = "9" Then optFOOT9.Checked = True
        End If
        '=====================การตรวจจอประสาทตา=================================
        Dim strArr2() As String = New String() {"1", "2", "3", "4", "8", "9"}
        ' RETINA accepts 1, 2, 3, 4, 8 and 9, and each valid code checks its option button.
        If Array.IndexOf(strArr2, txtRETINA.Text) = -1 Then
            chkData = False
            txtRETINA.BackColor = Color.LightPink
        Else
            Dim tmpRETINA As String
            txtRETINA.BackColor = Color.LemonChiffon
            tmpRETINA = txtRETINA.Text
            If tmpRETINA = "1" Then optRETINA1.Checked = True
            If tmpRETINA = "2" Then optRETINA2.Checked = True
            If tmpRETINA = "3" Then optRETINA3.Checked = True
            If tmpRETINA = "4" Then optRETINA4.Checked = True
            If tmpRETINA = "8" Then optRETINA8.Checked = True
            If tmpRETINA = "9" Then optRETINA9.Checked = True
        End If
        '==========================================================
        If txtWEIGHT.Text = "" Then
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            ' CInt rounds before the test. For example, "0.4" rounds to 0 and fails, while "65.0"
            ' becomes 65 and passes.
            If CInt(txtWEIGHT.Text) <= 0 Then
                chkData = False
                txtWEIGHT.BackColor = Color.LightPink
            Else
                txtWEIGHT.BackColor = Color.LemonChiffon
            End If
        End If
        If txtHEIGHT.Text = "" Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            If CInt(txtHEIGHT.Text) <= 0 Then
                chkData = False
                txtHEIGHT.BackColor = Color.LightPink
            Else
                txtHEIGHT.BackColor = Color.LemonChiffon
            End If
        End If
        If txtWAIST_CM.Text = "" Then
            chkData = False
            txtWAIST_CM.BackColor = Color.LightPink
        Else
            ' Waist is the only measurement where 0 passes, because the test here is < 0 instead
            ' of <= 0.
            If CInt(txtWAIST_CM.Text) < 0 Or txtWAIST_CM.Text = "" Then
                chkData = False
                txtWAIST_CM.BackColor = Color.LightPink
            Else
                txtWAIST_CM.BackColor = Color.LemonChiffon
            End If
        End If
        If txtSBP.Text = "" Then
            chkData = False
            txtSBP.BackColor = Color.LightPink
        Else
            If CInt(txtSBP.Text) <= 0 Then
                chkData = False
                txtSBP.BackColor = Color.LightPink
            Else
                txtSBP.BackColor = Color.LemonChiffon
            End If
        End If
        If txtDBP.Text = "" Then
            chkData = False
            txtDBP.BackColor = Color.LightPink
        Else
            If CInt(txtDBP.Text) <= 0 Then
                chkData = False
                txtDBP.BackColor = Color.LightPink
            Else
                txtDBP.BackColor = Color.LemonChiffon
            End If
        End If
        ' The provider check only changes the box colour. It never clears chkData, so an unknown
        ' provider does not by itself disable Save.
        If txtPROVIDER.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                txtPROVIDER.BackColor = SystemColors.Window
            Else
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            txtPROVIDER.BackColor = Color.LightPink
        End If
        If chkData = True Then
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If
    End Sub

    '==========================================================
    'SBP
    '==========================================================

    Private Sub txtSBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        ' Enter rounds SBP to a whole number, for example "120.6" becomes "121", then revalidates
        ' and moves to DBP. Text that cannot convert shows an error and stays selected, and
        ' CheckData is not run. Across the fields, Enter moves focus SBP, DBP, WEIGHT, HEIGHT,
        ' WAIST, FOOT, RETINA, PROVIDER, then Save.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Return
                End Try
                Call CheckData()
                txtDBP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave repeats the formatting, so a value already formatted by Enter is simply reformatted to
    ''' the same text. Leaving an empty box also shows the number error, because CInt("") throws.
    ''' </summary>
    Private Sub txtSBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Return
        End Try
        Call CheckData()
    End Sub

    '==========================================================
    'DBP
    '==========================================================
    Private Sub txtDBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        ' Same as SBP: rounds DBP to a whole number, revalidates, then moves to weight.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Return
                End Try
                Call CheckData()
                txtWEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same formatting and error handling as txtSBP_Leave, applied to DBP.
    ''' </summary>
    Private Sub txtDBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Return
        End Try
        Call CheckData()
    End Sub

    '==========================================================
    'WEIGHT
    '==========================================================
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        ' Weight is parsed with CDbl and shown with one decimal place. For example, "65" becomes
        ' "65.0" and "70.46" becomes "70.5".
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Return
                End Try
                Call CheckData()
                txtHEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same one-decimal formatting as the Enter path. Text that cannot convert shows an error, and
    ''' CheckData is skipped.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Return
        End Try
        Call CheckData()
    End Sub

    '==========================================================
    'HEIGHT
    '==========================================================
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        ' Height is rounded to whole centimetres. Values above 300, or from 1 to 19, are rejected
        ' with a message. A value of 0 passes this range check but then fails CheckData.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Return
                    ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Return
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Return
                End Try
                Call CheckData()
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same rounding and the same 300 and 20 limits as the Enter path. A rejected value
    ''' returns before CheckData runs.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Return
            ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Return
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
            Return
        End Try
        Call CheckData()
    End Sub

    '==========================================================
    'WAIST_CM
    '==========================================================
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        ' Waist is rounded to a whole number, revalidated, and focus moves on to FOOT.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Return
                End Try
                Call CheckData()
                txtFOOT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same formatting as the Enter path. Text that cannot convert shows an error, and CheckData is
    ''' skipped.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
            Return
        End Try
        Call CheckData()
    End Sub

    '==========================================================
    'FOOT
    '==========================================================
    Private Sub txtFOOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFOOT.KeyDown
        ' On Enter, only 1, 2, 3 and 9 are allowed here, while CheckData also accepts 4. An
        ' invalid code shows the message, runs CheckData so the box turns pink, and keeps focus in
        ' the box.
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArr() As String = New String() {"1", "2", "3", "9"}
                If Array.IndexOf(strArr, txtFOOT.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call CheckData()
                    Return
                End If
                txtRETINA.Select()
                Call CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box only revalidates, so invalid codes are coloured but never rejected with a
    ''' message.
    ''' </summary>
    Private Sub txtFOOT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFOOT.Leave
        Call CheckData()
    End Sub

    ''' <summary>
    ''' The option buttons only write the code into txtFOOT. Validation happens when that box is
    ''' entered with Enter or left.
    ''' </summary>
    Private Sub optFOOT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOT1.Click
        txtFOOT.Text = "1"
    End Sub

    Private Sub optFOOT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOT2.Click
        txtFOOT.Text = "2"
    End Sub

    Private Sub optFOOT3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOT3.Click
        txtFOOT.Text = "3"
    End Sub

    Private Sub optFOOT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOT9.Click
        txtFOOT.Text = "9"
    End Sub

    '==========================================================
    'RETINA
    '==========================================================
    Private Sub txtRETINA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRETINA.KeyDown
        ' Accepts the same six codes as CheckData. An invalid code shows the message, runs
        ' CheckData and keeps focus in the box.
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArr() As String = New String() {"1", "2", "3", "4", "8", "9"}
                If Array.IndexOf(strArr, txtRETINA.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการดื่มเครื่องดื่มแอลกอฮอลล์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call CheckData()
                    Return
                End If
                txtPROVIDER.Select()
                Call CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtRETINA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRETINA.Leave
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Each RETINA option button writes its code into txtRETINA, in the same way as the FOOT
    ''' buttons.
    ''' </summary>
    Private Sub optRETINA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA1.Click
        txtRETINA.Text = "1"
    End Sub

    Private Sub optRETINA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA2.Click
        txtRETINA.Text = "2"
    End Sub

    Private Sub optRETINA3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA3.Click
        txtRETINA.Text = "3"
    End Sub

    Private Sub optRETINA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA4.Click
        txtRETINA.Text = "4"
    End Sub

    Private Sub optRETINA8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA8.Click
        txtRETINA.Text = "8"
    End Sub

    Private Sub optRETINA9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRETINA9.Click
        txtRETINA.Text = "9"
    End Sub

    '==========================================================
    'PROVIDER
    '==========================================================
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        ' A provider code that passes CheckPROVIDER is mirrored into the combo. Errors raised
        ' while doing so are ignored. CheckData then runs and focus moves to Save. A code that
        ' fails the check shows an error and stays selected.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Return
                    End If
                Catch ex As Exception
                End Try
                Call CheckData()
                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An empty provider may be left without a message, but CheckData still colours it pink. A
    ''' non-empty code that fails the check is rejected before CheckData runs.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Return
            End If
        End If
        Call CheckData()
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only when the user picks an item. The code-side
        ' SelectedValue assignments above therefore do not loop back into this handler.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Writes the edit boxes back to the m_chronicfu row named by tmpROWID, sets STATUS_AF to '2',
    ''' stamps D_UPDATE, and reloads the list. An incomplete entry is written only if the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpWeight As String
        Dim tmpHeight As String
        Dim tmpWaist_cm As String
        Dim tmpSBP, tmpDBP As String
        Dim tmpFOOT As String
        Dim tmpRETINA As String
        Dim tmpPROVIDER As String
        Dim tmpDate_Update As String
        Dim tmpErr As String
        tmpWeight = MySqlHelper.EscapeString(txtWEIGHT.Text)
        tmpHeight = MySqlHelper.EscapeString(txtHEIGHT.Text)
        tmpWaist_cm = MySqlHelper.EscapeString(txtWAIST_CM.Text)
        tmpSBP = MySqlHelper.EscapeString(txtSBP.Text)
        tmpDBP = MySqlHelper.EscapeString(txtDBP.Text)
        tmpFOOT = MySqlHelper.EscapeString(txtFOOT.Text)
        tmpRETINA = MySqlHelper.EscapeString(txtRETINA.Text)
        ' Underscores are removed from the provider text before saving.
        tmpPROVIDER = MySqlHelper.EscapeString(txtPROVIDER.Text.Replace("_", ""))
        ' The first four characters of MySQL_Sysdate are read as a year, 543 is subtracted, and
        ' the next ten characters are appended. For example, "25670315143000" becomes
        ' "20240315143000", the same yyyyMMddHHmmss layout that DisplayData parses back.
        tmpDate_Update = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        tmpErr = ""
        tmpErr = "2"
        ' When chkData is False, choosing Cancel returns before any write, leaving the row and the
        ' list unchanged.
        If chkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
        End If
        Try
            ' Every value is written as a quoted string, so the boxes' formatted text, such as
            ' "65.0", is stored as shown. If the update throws, the exception is swallowed, the
            ' success message is skipped, and the list is still reloaded below.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", " WEIGHT = '" & tmpWeight & "',HEIGHT = '" & tmpHeight & "',WAIST_CM = '" & tmpWaist_cm & "',SBP  = '" & tmpSBP & "',DBP = '" & tmpDBP & "',FOOT = '" & tmpFOOT & "',RETINA = '" & tmpRETINA & "',PROVIDER = '" & tmpPROVIDER & "',D_UPDATE = '" & tmpDate_Update & "', STATUS_AF = '" & tmpErr & "' ", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Deletion is a soft delete. It sets STATUS_AF to '8' and records D_UPDATE and the current
    ''' vUSERID in USER_REC. Every query in this form excludes '8', so the row disappears from the
    ''' list on reload. This path has no Try, so a database error propagates out of the handler.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Return
        Else
            Dim tmpDate_Update As String
            tmpDate_Update = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", " STATUS_AF = '8', D_UPDATE = '" + tmpDate_Update + "',USER_REC = '" + MySqlHelper.EscapeString(vUSERID) + "' ", "ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            Call ClearDataChronicFU()
            Call Showdata()
        End If
    End Sub

    ''' <summary>
    ''' Resets the visit edit fields to zero-like defaults. Weight, height, SBP and DBP at 0 fail
    ''' CheckData, while waist 0 passes. Setting the combo's SelectedIndex from code does not raise
    ''' SelectionChangeCommitted, so txtPROVIDER stays empty.
    ''' </summary>
    Private Sub ClearDataChronicFU()
        txtDATE_SERV.Text = ""
        txtSBP.Text = "0"
        txtDBP.Text = "0"
        txtWEIGHT.Text = "0.0"
        txtHEIGHT.Text = "0"
        txtWAIST_CM.Text = "0"
        txtFOOT.Text = ""
        optFOOT1.Checked = False
        optFOOT2.Checked = False
        optFOOT3.Checked = False
        optFOOT9.Checked = False
        txtRETINA.Text = ""
        optRETINA1.Checked = False
        optRETINA2.Checked = False
        optRETINA3.Checked = False
        optRETINA4.Checked = False
        optRETINA8.Checked = False
        optRETINA9.Checked = False
        txtPROVIDER.Text = Nothing
        cboPROVIDER.SelectedIndex = 0
        lblErrorCode.Text = ""
    End Sub

    ''' <summary>
    ''' Turns a comma-separated code list into a tooltip. For example, "E1,E2" gives the ERROR_DESC
    ''' of E1 and of E2 joined by a comma. A code with no l_configcheck row repeats the previous
    ''' description, or gives an empty one if it is first. An empty list returns before the tooltip
    ''' line, so the earlier tooltip stays.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim strErrorList() As String
        Dim strStr As String
        Dim dsCD As DataSet
        Dim ERROR_DESC As String = ""
        tmpErrorDesc2 = ""
        Try
            If strVal = "" Then
                Return
            End If
            strErrorList = strVal.Split(",")
            For Each strStr In strErrorList
                dsCD = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(strStr) & "'")
                If dsCD.Tables(0).Rows.Count > 0 Then
                    ERROR_DESC = dsCD.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = ERROR_DESC
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & ERROR_DESC
                End If
            Next
        Catch ex As Exception
        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Save only delegates to SaveData, which handles confirmation and the reload.
        Call SaveData()
    End Sub


End Class
