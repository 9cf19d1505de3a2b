' Records postnatal follow-up visits for one person. Each search path (PID, HN, CID, name,
' surname, home search, error list) puts the stored m_person CID into tmpCID and calls SearchData.
' SearchData fills the person panel and calls ShowData, which lists the person's deliveries with
' their visit counts. Picking a delivery sets tmpGRAVIDA, and ShowDataPostNatal lists its
' m_postnatal visits; picking a visit loads it and sets tmpUpdate. CheckData validates the entry
' fields into chkData, which SaveData requires before it inserts or updates, while DeleteData
' marks rows STATUS_AF '8' and logs correction records. Other forms exchange values through shared
' variables such as pPID.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Public Class frmPostnatalPP

    ''' <summary>
    ''' Key that SearchData uses to load m_person. The lookup handlers fill it with the CID column
    ''' exactly as stored, and SearchData then replaces it with the decoded CID shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set to True by txtCID_KeyDown and never reset in this form. Once Enter has been pressed in
    ''' txtCID, txtCID_Leave no longer repeats the lookup.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX value of the loaded person. ShowImage uses it to pick the default picture when no
    ''' stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the most recent CheckData run. SaveData refuses to save while it is False and does
    ''' not recompute it itself.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    ''' <summary>
    ''' ROWID of the visit last clicked in ListView1. It is the target of updates and of DeleteData.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Pregnancy number whose visits are shown. ShowData sets it when only one delivery exists, or
    ''' ListView2_Click sets it; it is used in every m_postnatal query and insert on this form.
    ''' </summary>
    Dim tmpGRAVIDA As String = ""
    ''' <summary>
    ''' Delivery date in stored yyyyMMdd form, with the year not shifted. It is copied into new
    ''' m_postnatal rows.
    ''' </summary>
    Dim tmpBDATE As String = ""
    ''' <summary>
    ''' Chooses the SaveData branch: False inserts a new visit, and True updates the row named by
    ''' tmpROWID.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Stored visit date of the record loaded in ListView1_Click. SaveData skips its duplicate-date
    ''' check when the date being saved equals this value.
    ''' </summary>
    Dim tmpPPCARE As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the lblErrorCode tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""

    Private Sub frmPostnatalPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""

        ' ROWID and DATE_SERV get zero width, so they are hidden. ListView1_Click still reads the
        ' ROWID back from subitem 0.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เยี่ยม", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการเยี่ยม", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้เยี่ยม", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการที่ดูแล", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The delivery-date column is hidden with width 0, but ListView2_Click reads its raw
        ' yyyyMMdd text back from subitem 1.
        With ListView2
            .Columns.Add("ครรภ์ที่", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่คลอด", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวนเยี่ยม", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim ds As DataSet
        ' Only providers with STATUS '1' are listed, labelled as id, then prename, name and
        ' surname. IFNULL keeps a missing prename from turning the whole MySQL CONCAT into NULL.
        ds = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' If no active provider exists, the combo is left unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        ' The text box and the combo both start at the logged-in provider id. CheckData later
        ' rejects an empty or unknown one.
        txtPROVIDER.Text = vPROVIDER_ID

        ' vPSEARCH picks which search box gets the first focus. Values other than 1 to 4 leave
        ' focus where the form places it.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' No person is loaded yet, so all three edit buttons start disabled. SearchData and
        ' ClearDataPostnatal enable Add later.
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' When a caller has already set pPID and sGRAVIDA, the person is loaded at once. Exactly
        ' one active match is required. Several matches only warn; no match clears the panel and
        ' returns before CheckError runs.
        If pPID <> "" And sGRAVIDA <> "" Then
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearData()
                Exit Sub
            End If
        End If

        ' Runs last so that the error button reflects the table state when the form opens.
        CheckError()
    End Sub
    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString so it can sit inside the single-quoted
    ''' literals these SQL strings are built from. The caller still adds the surrounding quotes.
    ''' </summary>
    Private Shared Function SqlString(ByVal value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
    ''' <summary>
    ''' Shows cmdDataError whenever any m_postnatal row, for any person, has STATUS_AF '0'.
    ''' DisplayData2 paints those same rows orange.
    ''' </summary>
    Private Sub CheckError()

        Dim dsError2 As DataSet
        dsError2 = Lc_Business.SELECT_TABLE("ROWID", " m_postnatal  ", "WHERE  STATUS_AF = '0' ")
        If dsError2.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enter in the PID box looks the person up. With an empty box, Enter only moves focus to
    ''' txtHN, chaining the search fields PID, HN, CID, then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then
                Dim ds As DataSet
                If txtPID.Text <> "" Then
                    ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Exactly one active row (STATUS_AF not '8') loads the person. Several rows
                    ' only warn and keep the current screen; none clears the person panel.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
    ''' Same lookup as txtPID_KeyDown, but on HN. An empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                Dim ds As DataSet
                If txtHN.Text <> "" Then
                    ds = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlString(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
    ''' Enter in the CID box searches by CID. The input mask's '_' and spaces are stripped first, so
    ''' an untouched mask counts as no input and focus moves to the name box.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet
                    ' m_person stores CIDs encoded, so the typed digits go through
                    ' ModEnCrypt.Encode and are compared with the stored form. The CID returned,
                    ' still encoded, becomes tmpCID.
                    ds = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person matches, the user is offered to create one. Yes clears
                        ' the panel and opens frmPersonAdd modally; No leaves everything as it is.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim cid As String = ""
                            cid = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frmPersonAdd As frmPersonAdd = New frmPersonAdd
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
    ''' Leaving the CID box repeats the CID lookup, but only while tmpEnter is False. An empty box
    ''' is still encoded and queried here.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave

        If tmpEnter = False Then
            Dim ds As DataSet
            ds = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim cid As String = ""
                    cid = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frmPersonAdd As frmPersonAdd = New frmPersonAdd
                    frmPersonAdd.ShowDialog()

                Else
                    Exit Sub
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Enter in the name box opens frmNameSearch only when the PID and CID boxes and SearchForm are
    ''' all empty. The search text goes out through the shared vName, and the chosen person comes
    ''' back through pPID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And _
                    txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then


                    Dim ds As DataSet
                    Dim frmNameSearch As frmNameSearch
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        frmNameSearch = New frmNameSearch
                        frmNameSearch.ShowDialog()
                        ' vName is cleared as soon as the dialog closes, so later name searches
                        ' start empty.
                        vName = ""

                        If pPID <> "" Then
                            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
    ''' Surname search hands both vLname and vName to frmNameSearch, so the dialog receives the
    ''' surname and the first name together.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And _
                    txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then


                    Dim ds As DataSet
                    Dim frmNameSearch As frmNameSearch

                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        frmNameSearch = New frmNameSearch
                        frmNameSearch.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID into the panel, then loads the delivery
    ''' list. It starts with ClearData, so a failed lookup leaves the person boxes empty. pPID and
    ''' hHID are set here as shared state for the queries and forms that follow.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()

        Dim ds As DataSet
        Dim tmp As String = ""
        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString

            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME are stored encoded and are decoded for display. At this
                ' point tmpCID switches from the stored form to the decoded CID.
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            ' The prename code is turned into its text, which is put in front of the first name in
            ' txtName.
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                tmp = ds.Tables(0).Rows(0)("PRENAME").ToString
                tmp = Lc_Business.SELECT_NAME_PRENAME(tmp)
            Else
                tmp = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmp & ModEnCrypt.Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            ' SEX '1' and '2' map to the two labels. Any other non-null value leaves txtSex
            ' unchanged, and ClearData does not reset txtSex.
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is a yyyyMMdd string. The code adds 543 to its first four characters before
            ' parsing with the current culture; for example, '19900215' becomes '25330215'.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim tmpBirthOrg As String = ""
                tmpBirthOrg = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim d As DateTime = DateTime.ParseExact(tmpBirthOrg, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The parsed date is checked again with ModEnCrypt.CheckDate on its dd/MM/yyyy
                ' form. If that check fails, the invalid-birth text is shown instead of an age.
                Dim chkbirth As Boolean = ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy"))
                If chkbirth = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpBirthOrg, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim birth As Date
                    birth = System.DateTime.ParseExact(tmpBirthOrg, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    Dim currentTime As DateTime
                    Dim strAge As String
                    Dim y, m, s As Integer
                    s = 0
                    m = 0
                    y = 0
                    strAge = Nothing
                    ' A birth date that is not before now is reported as invalid, because a
                    ' negative tick span cannot build the DateTime below.
                    If birth < Date.Now Then
                        ' The elapsed ticks become a DateTime counted from 1 January of year 1,
                        ' and one is taken off its year, month and day. For example, a birth
                        ' exactly 40 days ago gives 10 February of year 1, so the age is 0 years,
                        ' 1 month, 9 days.
                        currentTime = New DateTime((DateTime.Now - birth).Ticks)
                        y = currentTime.Year - 1
                        m = currentTime.Month - 1
                        s = currentTime.Day - 1

                        txtAGE.Text = y.ToString & " ปี " & m.ToString & " เดือน " & s.ToString & " วัน "
                        tmpAge = y.ToString
                        tmpAgeM = m.ToString
                        tmpAgeD = s.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If


            ' When vImage is '0', the picture comes from files under ModVariable.PicPer, tried in
            ' this order: PID.png, PID.jpg, CID.png, CID.jpg, then the default picture for the
            ' person's sex. Any other value reads the stored image through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text & ".jpg")
                ElseIf ds.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "woman.png")
                End If
            Else
                ShowImage()
            End If

            ' Loading a person enables Add, then clears both lists and the visit entry fields
            ' before ShowData refills the deliveries.
            cmdAdd.Enabled = True

            ListView1.Items.Clear()
            ListView2.Items.Clear()
            Call ClearDataPostnatal()
            ShowData()

        End If
    End Sub
    ''' <summary>
    ''' Reads the IMG blob for the displayed, decoded CID from m_image_person and shows it. A blob
    ''' that fails to decode is ignored and the previous picture stays. With no row, the default
    ''' picture follows tmpSex, so SearchData must set tmpSex first.
    ''' </summary>
    Private Sub ShowImage()

        Dim ds As DataSet
        ds = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            Try
                Dim b() As Byte
                b = ds.Tables(0).Rows(0)("IMG")
                Dim stm As New System.IO.MemoryStream(b)
                Dim newimg As Image = Image.FromStream(stm)
                PictureBox1.Image = newimg
                stm.Close()
            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "woman.png")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Empties the person search boxes, the identity boxes and the error code. It leaves txtSex,
    ''' the picture, both lists and the visit fields untouched.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""

        txtBIRTH.Text = ""
        txtAGE.Text = ""

        lblErrorCode.Text = ""

    End Sub
    ''' <summary>
    ''' Lists every active delivery of the person with the number of postnatal visits recorded for
    ''' it. The LEFT JOIN keeps deliveries that have no visits, and COUNT(B.ROWID) gives those a
    ''' count of 0. IFNULL lets the unmatched rows pass the STATUS_AF filter. The newest pregnancy
    ''' is listed first.
    ''' </summary>
    Private Sub ShowData()
        Dim ds1 As DataSet
        ds1 = Lc_Business.SELECT_TABLE("A.GRAVIDA, A.BDATE, COUNT(B.ROWID) AS C_COUNT", "m_labor A LEFT JOIN m_postnatal B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", " WHERE A.PID = '" & SqlString(txtPID.Text) & "' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') GROUP BY A.GRAVIDA ORDER BY A.GRAVIDA DESC ")
        If ds1.Tables(0).Rows.Count > 0 Then
            DisplayData(ds1)
            ' With exactly one delivery, that delivery is selected automatically and its visits
            ' are shown. With several, the user must click one in ListView2.
            If ds1.Tables(0).Rows.Count = 1 Then
                tmpGRAVIDA = ds1.Tables(0).Rows(0)("GRAVIDA")

                ShowDataPostNatal()
            End If
        Else
            ListView2.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView2 from ShowData's rows: pregnancy number, raw delivery date and visit count,
    ''' shading every other row. BeginUpdate and EndUpdate suspend repainting while rows are added.
    ''' An exception part-way through skips EndUpdate and shows an error box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrCol() As String = Nothing
        Dim row As DataRow
        Dim dr As ListViewItem
        Dim tmp As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                row = ds.Tables(0).Rows(i)
                ' An empty GRAVIDA is shown as '0'.
                If row("GRAVIDA") <> "" Then
                    dr = ListView2.Items.Add(row("GRAVIDA"))
                Else
                    dr = ListView2.Items.Add("0")
                End If

                If Not IsDBNull(row("BDATE")) Then
                    dr.SubItems.Add(row("BDATE"))
                Else
                    dr.SubItems.Add("")
                End If
                If Not IsDBNull(row("C_COUNT")) Then
                    dr.SubItems.Add(row("C_COUNT"))
                Else
                    dr.SubItems.Add("0")
                End If
                If dr.Index Mod 2 = 0 Then
                    dr.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking a delivery makes it the current one: tmpGRAVIDA and tmpBDATE come from subitems 0
    ''' and 1, the labels are filled, and its visits are listed. With nothing selected, the previous
    ''' tmpGRAVIDA is used for the listing.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As System.EventArgs) Handles ListView2.Click
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim dr As ListViewItem = ListView2.SelectedItems(i)
            tmpGRAVIDA = dr.SubItems.Item(0).Text
            lblGRAVIDA.Text = tmpGRAVIDA

            tmpBDATE = dr.SubItems.Item(1).Text
            ' The stored delivery date gets 543 added to its year before parsing for display. For
            ' example, '20230305' is parsed as '25660305' and shown in d MMM yyyy form.
            lblBDATE.Text = DateTime.ParseExact((CDbl(tmpBDATE.Substring(0, 4)) + 543) & tmpBDATE.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

            cmdAdd.Enabled = True
        Next

        lblErrorCode.Text = ""
        ShowDataPostNatal()
    End Sub
    ''' <summary>
    ''' Lists the active visits for pPID and tmpGRAVIDA, latest PPCARE first, and shows how many
    ''' there are. With none, it clears the list and the entry fields. Both shared values must be
    ''' set before this is called.
    ''' </summary>
    Private Sub ShowDataPostNatal()

        Dim ds1 As DataSet
        ds1 = Lc_Business.SELECT_TABLE("* ", "m_postnatal", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & tmpGRAVIDA & "' AND STATUS_AF <> '8' ORDER BY PPCARE DESC")
        If ds1.Tables(0).Rows.Count > 0 Then

            DisplayData2(ds1)
            ' The #,##0 format groups thousands; for example, 1234 is shown as 1,234.
            Label8.Text = "จำนวน " & ds1.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Call ClearDataPostnatal()
            Label8.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Resets the visit entry fields to a new-record state: the provider returns to the logged-in
    ''' provider, Add is enabled, and Delete and Save are disabled. The place controls are enabled
    ''' again after ListView1_Click may have disabled them. tmpUpdate and tmpROWID are not touched
    ''' here.
    ''' </summary>
    Private Sub ClearDataPostnatal()
        txtDATE_SERV.Text = ""
        txtPPRESULT.Text = ""
        optPPRESULT1.Checked = False
        optPPRESULT2.Checked = False
        optPPRESULT9.Checked = False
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
    ''' Fills ListView1 with one row per visit: the hidden ROWID and raw PPCARE, then the formatted
    ''' visit date, the result text, the provider's name, and 'code : name' for the place.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim arrCol() As String = Nothing
        Dim row As DataRow
        Dim dr As ListViewItem
        Dim tmp As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                row = ds.Tables(0).Rows(i)
                dr = ListView1.Items.Add(row("ROWID"))

                If Not IsDBNull(row("PPCARE")) Then
                    dr.SubItems.Add(row("PPCARE"))
                    ' PPCARE gets the same +543 year shift as the other displayed dates before it
                    ' is parsed.
                    dr.SubItems.Add(DateTime.ParseExact((CDbl(row("PPCARE").ToString.Substring(0, 4)) + 543) & row("PPCARE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    dr.SubItems.Add("")
                    dr.SubItems.Add("")
                End If
                If Not IsDBNull(row("PPRESULT")) Then
                    ' PPRESULT '1', '2' and '9' get their labels. Any other non-null value is
                    ' shown as not recorded.
                    If row("PPRESULT") = "1" Then
                        dr.SubItems.Add("ปกติ")
                    ElseIf row("PPRESULT") = "2" Then
                        dr.SubItems.Add("ผิดปกติ")
                    ElseIf row("PPRESULT") = "9" Then
                        dr.SubItems.Add("ไม่ทราบ")
                    Else
                        dr.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    dr.SubItems.Add("")
                End If
                If Not IsDBNull(row("PROVIDER")) Then
                    dr.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    dr.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(row("PPPLACE")) Then
                    dr.SubItems.Add(row("PPPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(row("PPPLACE")))
                Else
                    dr.SubItems.Add("ไม่บันทึก")
                End If

                ' Striping is applied first, so a row with STATUS_AF '0' ends up orange even on a
                ' shaded line.
                If dr.Index Mod 2 = 0 Then
                    dr.BackColor = Color.MintCream
                End If
                If row("STATUS_AF") = "0" Then
                    dr.BackColor = Color.Orange
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Validates every entry field, colouring each one light pink when invalid and light yellow
    ''' when valid (the window colour for a valid provider). The overall verdict is left in chkData.
    ''' It never shows a message, so the key and leave handlers call it after each edit to keep the
    ''' colours and chkData current.
    ''' </summary>
    Private Sub CheckData()

        chkData = True
        Dim tmp1, tmp2 As Date

        ' The date mask's '_' and '/' are removed to test for emptiness. A non-empty date must
        ' pass CheckDate, and after being shifted back 543 years and formatted yyyyMMdd it must
        ' also pass CheckDateToday.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            txtDATE_SERV.BackColor = Color.LightPink
            chkData = False
        Else
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                txtDATE_SERV.BackColor = Color.LightPink
                chkData = False
            Else
                tmp1 = txtDATE_SERV.Text
                tmp2 = tmp1.AddYears(-543)
                If ModEnCrypt.CheckDateToday(tmp2.ToString("yyyyMMdd")) = False Then
                    txtDATE_SERV.BackColor = Color.LightPink
                    chkData = False
                Else
                    txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If
        ' Only '1', '2' and '9' are accepted. A valid code also ticks the matching option button,
        ' so typed and clicked input stay in step.
        If txtPPRESULT.Text <> "1" And txtPPRESULT.Text <> "2" And txtPPRESULT.Text <> "9" Then
            chkData = False
            txtPPRESULT.BackColor = Color.LightPink
        Else
            txtPPRESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtPPRESULT.Text
                Case "1" : optPPRESULT1.Checked = True
                Case "2" : optPPRESULT2.Checked = True
                Case "9" : optPPRESULT9.Checked = True
            End Select
        End If

        ' Here the place goes to CheckHOSP even when empty, whereas the place handlers only
        ' complain about a non-empty invalid code.
        If ModEnCrypt.CheckHOSP(txtPPPLACE.Text) = False Then
            txtPPPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            txtPPPLACE.BackColor = Color.FromArgb(255, 255, 128)
        End If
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


        ' cmdSave is switched only when sSEQ is non-empty. Otherwise it keeps the state that
        ' ListView1_Click or ClearDataPostnatal left it in.
        If sSEQ <> "" Then
            If chkData = False Then
                cmdSave.Enabled = False

            Else
                cmdSave.Enabled = True
            End If
        End If


    End Sub
    ''' <summary>
    ''' Enter in the date box rejects a date that fails CheckDate or lies after today, clearing the
    ''' box and refocusing it. Otherwise it revalidates every field and moves on to the result box.
    ''' An empty box skips the checks but still runs CheckData.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        CheckData()
                        Exit Sub
                    Else
                        Dim tmp, tmp1 As Date
                        tmp = txtDATE_SERV.Text
                        ' The typed year is 543 ahead of the yyyyMMdd form that CheckDateToday
                        ' receives; for example, 15/01/2567 is checked as 20240115.
                        tmp1 = tmp.AddYears(-543)
                        If ModEnCrypt.CheckDateToday(tmp1.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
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
    ''' Runs the same checks when the date box is left, without refocusing it. CheckData runs here
    ''' only when a date is rejected.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                CheckData()
                Exit Sub
            Else
                Dim tmp, tmp1 As Date
                tmp = txtDATE_SERV.Text
                tmp1 = tmp.AddYears(-543)
                If ModEnCrypt.CheckDateToday(tmp1.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    CheckData()
                Else
                End If
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Enter revalidates the fields and moves on to the place box; leaving the box also revalidates
    ''' them.
    ''' </summary>
    Private Sub txtPPRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPPRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtPPPLACE.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtPPRESULT_Leave(sender As Object, e As System.EventArgs) Handles txtPPRESULT.Leave

        CheckData()

    End Sub
    ''' <summary>
    ''' Clicking an option writes its code into txtPPRESULT, revalidates, and moves on to the place
    ''' box. The three option handlers differ only in the code they write.
    ''' </summary>
    Private Sub optPPRESULT1_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT1.Click
        If optPPRESULT1.Checked = True Then
            txtPPRESULT.Text = "1"
        End If
        CheckData()
        txtPPPLACE.Select()
    End Sub

    Private Sub optPPRESULT2_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT2.Click
        If optPPRESULT2.Checked = True Then
            txtPPRESULT.Text = "2"
        End If
        CheckData()
        txtPPPLACE.Select()
    End Sub

    Private Sub optPPRESULT9_Click(sender As System.Object, e As System.EventArgs) Handles optPPRESULT9.Click
        If optPPRESULT9.Checked = True Then
            txtPPRESULT.Text = "9"
        End If
        CheckData()
        txtPPPLACE.Select()
    End Sub

    ''' <summary>
    ''' An empty place, or a code that passes CheckHOSP, is accepted and its name is shown. A
    ''' non-empty invalid code is flagged and selected again for retyping.
    ''' </summary>
    Private Sub txtPPPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPPPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPPPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtPPPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPPPLACE.BackColor = Color.LightPink
                    txtPPPLACE.Select()
                    txtPPPLACE.SelectAll()
                Else
                    txtPPPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
                    txtPROVIDER.Select()

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same check when the place box is left. The hospital name is looked up even for an empty
    ''' code.
    ''' </summary>
    Private Sub txtPPPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPPPLACE.Leave
        If txtPPPLACE.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtPPPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPPPLACE.BackColor = Color.LightPink
            txtPPPLACE.Select()
            txtPPPLACE.SelectAll()
        Else
            txtPPPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
        End If
    End Sub
    ''' <summary>
    ''' Picks the place from frmHospSearch, which returns the code through vTmpHcode. Whatever
    ''' vTmpHcode holds after the dialog, an empty value included, replaces the place. The shared
    ''' value is then cleared, so a later search does not reuse it.
    ''' </summary>
    Private Sub cmdHospDeath_Click(sender As Object, e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frmHospSearch As frmHospSearch
        frmHospSearch = New frmHospSearch
        frmHospSearch.ShowDialog()
        txtPPPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
        txtPROVIDER.Select()

    End Sub
    ''' <summary>
    ''' Enter checks the provider id with CheckPROVIDER and syncs the combo. An invalid id is
    ''' selected for retyping and CheckData is skipped. Errors raised by the check or by the combo
    ''' are swallowed by the inner Try, and validation continues.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                CheckData()
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' On leave, a valid id syncs the combo. An empty box skips the check, but CheckData still
    ''' marks it invalid.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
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
    ''' A user's choice in the combo copies its PROVIDER value into txtPROVIDER.
    ''' SelectionChangeCommitted fires only for user changes, so assigning SelectedValue in code
    ''' does not trigger this handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()

    End Sub
    ''' <summary>
    ''' Stores the visit held in the entry fields. First the person must exist (CheckPERSON) and
    ''' chkData must be True. Then the visit date is converted to its stored form and checked for a
    ''' duplicate visit on the same pregnancy, and finally tmpUpdate picks insert or update.
    ''' Afterwards the fields are reset and the visit list is reloaded.
    ''' </summary>
    Private Sub SaveData()


        If ModEnCrypt.CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If chkData = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim tmpDATE_SERV As String
        Dim tmpDATESERV02 As String
        ' The entered date is formatted yyyyMMdd and 543 is subtracted from its year part; for
        ' example, '25670115' becomes '20240115', the form stored in PPCARE.
        tmpDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDATE_SERV = (CDbl(tmpDATE_SERV.ToString.Substring(0, 4)) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)
        tmpDATESERV02 = tmpDATE_SERV

        ' The duplicate check looks for the same PPCARE under the same PID and GRAVIDA, including
        ' rows with STATUS_AF '8'. It is skipped when the date equals the loaded record's PPCARE,
        ' so re-saving an edited visit does not match itself.
        If tmpDATESERV02 <> tmpPPCARE Then
            Dim ds As DataSet
            ds = Lc_Business.SELECT_TABLE("ROWID ", "m_postnatal", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & tmpGRAVIDA & "' AND PPCARE = '" & tmpDATESERV02 & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Dim tmpPPPLACE = txtPPPLACE.Text
        Dim tmpPPRESULT = txtPPRESULT.Text
        Dim tmpPROVIDER = txtPROVIDER.Text

        Dim tmpD_Update As String
        ' The first four characters of the server time string are read as a year and lowered by
        ' 543. The next ten characters are appended unchanged to form the update stamp.
        tmpD_Update = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        If tmpUpdate = False Then
            ' A new visit whose place is this facility's own code (vHcode) is refused. The message
            ' sends such visits to the service screen instead.
            If txtPPPLACE.Text = vHcode Then
                MessageBox.Show("ไม่สามารถบันทึก หากให้บริการเองให้ไปบันทึกในหน้าบริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' New rows get an empty SEQ, the current delivery's tmpBDATE, the user id and
                ' STATUS_AF '2'.
                Lc_BusinessEntity.Insertm_table("m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','','" & tmpGRAVIDA & "','" & tmpBDATE & "','" & tmpDATESERV02 & "','" & tmpPPPLACE & "','" & tmpPPRESULT & "','" & tmpPROVIDER & "','" & tmpD_Update & "','" & vUSERID & "','2'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            tmpUpdate = True

        Else
            Try
                ' The update rewrites the date, place, result, provider and stamp of row tmpROWID
                ' and sets STATUS_AF to '2'. This also removes the orange highlight that a
                ' STATUS_AF '0' row had.
                Lc_BusinessEntity.Updatem_table("m_postnatal", "PPCARE = '" & tmpDATESERV02 & "',PPPLACE = '" & tmpPPPLACE & "', PPRESULT = '" & tmpPPRESULT & "',PROVIDER = '" & tmpPROVIDER & "',D_UPDATE = '" & tmpD_Update & "', STATUS_AF = '2' ", "ROWID = '" & tmpROWID & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try

        End If
        Call ClearDataPostnatal()
        Call ShowDataPostNatal()

    End Sub
    ''' <summary>
    ''' Save and Add both call SaveData. Which one is usable depends on the button states:
    ''' ClearDataPostnatal enables Add for a new visit, ListView1_Click enables Save for a loaded
    ''' one, and tmpUpdate picks insert or update.
    ''' </summary>
    Private Sub cmdSAVE_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Loads the clicked visit for editing. Its ROWID comes from hidden subitem 0, the row is read
    ''' again from m_postnatal, and the fields, delivery labels, provider and error codes are
    ''' filled. Afterwards tmpUpdate is True, so the next SaveData updates this row; Add is disabled
    ''' and Delete and Save are enabled.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim dr As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = dr.SubItems.Item(0).Text
        Next
        lblErrorCode.Text = ""

        Dim ds As DataSet
        ds = Lc_Business.SELECT_TABLE("* ", "m_postnatal", " WHERE ROWID = '" & tmpROWID & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            lblGRAVIDA.Text = ds.Tables(0).Rows(0)("GRAVIDA")
            tmpBDATE = ds.Tables(0).Rows(0)("BDATE")
            lblBDATE.Text = DateTime.ParseExact((CDbl(tmpBDATE.Substring(0, 4)) + 543) & tmpBDATE.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            ' PPCARE is shifted up 543 years for the dd/MM/yyyy entry box, the same form that
            ' SaveData later shifts back. tmpPPCARE keeps the unshifted value for the duplicate
            ' check.
            txtDATE_SERV.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0)("PPCARE").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("PPCARE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            tmpPPCARE = ds.Tables(0).Rows(0)("PPCARE")
            txtPPPLACE.Text = ds.Tables(0).Rows(0)("PPPLACE")
            lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
            If lblPPPLACE.Text = vHcode Then
                lblPPPLACE.Enabled = False
                cmdHospDeath.Enabled = False
            End If

            txtPPRESULT.Text = ds.Tables(0).Rows(0)("PPRESULT")

            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            ' CODE_ID holds comma-separated check codes. Their descriptions become the tooltip on
            ' lblErrorCode.
            If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            ' CheckData colours the loaded values and ticks the matching result option.
            CheckData()

            tmpUpdate = True
            cmdAdd.Enabled = False
            cmdDel.Enabled = True
            cmdSave.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Marks the loaded visit with STATUS_AF '8' and writes a correction record to m_data_correct.
    ''' If a community-service row with the matching COMSERVICE prefix exists for the same person
    ''' and date, that row is marked and logged too. The editor's CID must be found first, and the
    ''' user must confirm.
    ''' </summary>
    Private Sub DeleteData()
        Dim ds1 As DataSet
        Dim tmpReportTo As String
        Dim tmpEditorCID As String = Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)

        ' Without a CID for the logged-in provider, nothing is deleted. The OK/Cancel box exits
        ' either way.
        If tmpEditorCID = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim tmpDATE_SERV As String
        ' The visit date in stored form, converted as in SaveData. It is used to find related rows
        ' and to fill the correction record.
        tmpDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDATE_SERV = (CDbl(tmpDATE_SERV.ToString.Substring(0, 4)) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)

        Dim tmpD_Update As String
        tmpD_Update = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The row stays in m_postnatal, but STATUS_AF '8' drops it from the visit lists and counts
        ' on this form, which all filter that value out.
        Lc_BusinessEntity.Updatem_table("m_postnatal", " STATUS_AF = '8', D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")
        '------------------------
        tmpReportTo = "{#HOSPCODE#:#" & vHcode & _
                                "#,#PID#:#" & txtPID.Text & _
                                "#,#GRAVIDA#:#" & lblGRAVIDA.Text & _
                                "#,#PPCARE#:#" & tmpDATE_SERV & _
                                "#,#EDITOR_CID#:#" & tmpEditorCID & _
                                "#}"
        ' The correction payload lists hospital, PID, pregnancy, visit date and editor CID as
        ' key/value pairs wrapped in '#' marks. It is escaped with SqlString because it sits
        ' inside a quoted literal.
        Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','POSTNATAL','" & SqlString(tmpReportTo) & "','" & tmpD_Update & "','1'")

        '------------------------
        Lc_BusinessEntity.Updatem_table("m_postnatal", " D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "PID = '" & SqlString(txtPID.Text) & "' AND PPCARE = '" & tmpDATE_SERV & "'")
        '------------------------

        ds1 = Lc_Business.SELECT_TABLE("* ", "m_community_service", " WHERE DATE_SERV = '" & tmpDATE_SERV & "' AND PID = '" & SqlString(txtPID.Text) & "' AND COMSERVICE LIKE '1A21%'")
        ' Only the first matching community-service row is marked and logged. The update that
        ' follows only refreshes D_UPDATE and USER_REC on every row of that person and date.
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim tmpComROWID As String = ds1.Tables(0).Rows(0)("ROWID")
            Dim tmpComSEQ As String = ds1.Tables(0).Rows(0)("SEQ")

            Lc_BusinessEntity.Updatem_table("m_specialpp", " STATUS_AF = '8', D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

            tmpReportTo = "{#HOSPCODE#:#" & vHcode & _
                                                       "#,#PID#:#" & txtPID.Text & _
                                                       "#,#SEQ#:#" & tmpComSEQ & _
                                                       "#,#EDITOR_CID#:#" & tmpEditorCID & _
                                                       "#}"
            Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','COMMUNITY_SERVICE','" & SqlString(tmpReportTo) & "','" & tmpD_Update & "','1'")
            Lc_BusinessEntity.Updatem_table("m_community_service", " STATUS_AF = '8', D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpComROWID & "'")
            Lc_BusinessEntity.Updatem_table("m_community_service", " D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "PID = '" & SqlString(txtPID.Text) & "' AND DATE_SERV = '" & tmpDATE_SERV & "'")

        End If

        Call ClearDataPostnatal()
        Call ShowDataPostNatal()

    End Sub
    ''' <summary>
    ''' After DeleteData, ShowData refreshes the delivery list so its visit counts reflect the
    ''' deletion. It runs even when the delete was cancelled.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        DeleteData()
        Call ShowData()
    End Sub
    ''' <summary>
    ''' The picker feeds txtDATE_SERV as dd/MM/yyyy text in the current culture's calendar. This
    ''' happens on Enter, on a value change, and on losing focus; on losing focus, focus also
    ''' returns to the text box so its own checks run when it is left.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' ckFile tells frmErrorList which table's rows to list. A person picked there comes back
    ''' through pPID and is loaded the same way as a PID search.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "POSTNATAL"
        Dim frmErrorList As frmErrorList = New frmErrorList
        frmErrorList.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim ds As DataSet
            Try
                ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
    ''' Looks up each comma-separated code in l_configcheck and joins the descriptions with commas;
    ''' for example, codes 'A,B' give 'descA,descB'. An empty input returns before the tooltip is
    ''' touched, so the previous tooltip stays. Lookup errors are swallowed, and the text built so
    ''' far is still used.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        tmpErrorDesc2 = ""
        Try
            If strVal = "" Then Exit Sub
            Dim arrCol() As String = strVal.Split(",")
            For Each row In arrCol
                Dim ds As DataSet
                ds = Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & row & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpErrorDesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc
                Else
                    tmpErrorDesc2 += "," & tmpErrorDesc
                End If
            Next
        Catch ex As Exception
        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Finds a person through frmSearchPersonFromHome, which returns pPID. On a single match the
    ''' person is loaded and focus jumps to the visit date.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearchPersonFromHome As frmSearchPersonFromHome
        frmSearchPersonFromHome = New frmSearchPersonFromHome
        frmSearchPersonFromHome.ShowDialog()

        If pPID <> "" Then

            Dim ds As DataSet
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
                txtDATE_SERV.Select()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub

            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd on the current person by handing over pPID, then clears pPID. A person
    ''' must be loaded first.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            pPID = txtPID.Text

            Dim frmPersonAdd As frmPersonAdd = New frmPersonAdd
            frmPersonAdd.ShowDialog()
            pPID = ""
        End If

    End Sub
    ''' <summary>
    ''' Passes the current pregnancy and the decoded CID to frmPostnatalOther through sGRAVIDA and
    ''' vCID. Both are cleared when the dialog closes, so this form's Load check on sGRAVIDA does
    ''' not see the old value.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        sGRAVIDA = lblGRAVIDA.Text
        vCID = txtCID.Text

        Dim frmPostnatalOther As frmPostnatalOther = New frmPostnatalOther
        frmPostnatalOther.ShowDialog()
        sGRAVIDA = ""
        vCID = ""

    End Sub
End Class
