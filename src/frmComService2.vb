' Lets a user find one person by PID, HN, citizen ID, name or a chooser dialog, then view, edit or
' cancel that person's community-service records in m_community_service. Every lookup ends by
' putting the matched CID into tmpCID and calling SearchData. SearchData fills the person panel
' and photo, then calls Showdata and DisplayData to list the records. Clicking a row runs
' ListView1Action, which loads the record into the edit fields and stores tmpROWID and tmpSEQ for
' cmdSave_Click and cmdDel_Click. Child dialogs exchange values with this form through shared
' variables such as pPID, vName and cCOMACTIVITY, which are read right after each ShowDialog
' returns. Rows with STATUS_AF '8' count as removed, and the person and record queries filter them
' out.
Imports System.Globalization
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Public Class frmComService2
    ''' <summary>
    ''' CID of the person being shown. Each search handler sets it from the matched m_person row
    ''' before calling SearchData, which queries by it and then replaces it with the decoded text of
    ''' txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so txtCID_Leave skips its own lookup. Nothing in this
    ''' class sets it back to False, so after the first Enter the Leave lookup no longer runs.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the shown person. ShowImage uses it to pick the default picture: "1" gives
    ''' man.png, anything else gives woman.png.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Years, months and days parts of the age computed in SearchData, kept as strings.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' SEQ of the record loaded by ListView1Action. cmdDel_Click writes it into the correction
    ''' entry.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' Short date of the row DisplayData processed last; each row overwrites it.
    ''' </summary>
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the record loaded for editing. cmdSave_Click and cmdDel_Click update only the row
    ''' with this ROWID, so ListView1Action must have set it first.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions that LoadValidateResult builds for the tooltip of
    ''' lblErrorCode.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Code of the last selected ListView5 item, which ListView5Action copies into txtCOMSERVICE.
    ''' </summary>
    Dim tmpCode As String = ""

    ''' <summary>
    ''' When the form receives Escape, it hides the popup service-code list.
    ''' </summary>
    Private Sub frmComService2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If


        End Select


    End Sub
    ''' <summary>
    ''' Prepares the form in order: fills the provider combo, sets up both list views, focuses the
    ''' search box chosen by vPSEARCH, and shows the error button only when error rows exist. Save
    ''' and Delete stay disabled until a record row is clicked.
    ''' </summary>
    Private Sub frmComService2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""
        ListView5.Visible = False
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ' PROVIDER_NAME joins the provider code, the prename text and the first and last name.
        ' IFNULL gives empty prename text when l_prename has no match. The combo therefore
        ' displays code and full name while its value is the code. Only STATUS '1' providers are
        ' loaded.
        Dim DsPROVIDER As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")


        If DsPROVIDER.Tables(0).Rows.Count > 0 Then

            With cboPROVIDER
                .DataSource = DsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects the current user's provider. txtPROVIDER then gets the same code, so
                ' a save that touches neither control records this provider.
                .SelectedValue = vPROVIDER_ID
            End With

        End If
        txtPROVIDER.Text = vPROVIDER_ID

        With ListView1
            ' Columns of width 0 are hidden but carry data by position: 0 is ROWID, 1 is raw
            ' DATE_SERV, 6 is CODE_ID and 7 is SEQ. ListView1Action reads item text to find the
            ' row to edit. DisplayData must add subitems in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ERROR", 0, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView5
            ' Popup list of service codes and descriptions. DisplayData2 fills it as the user
            ' types in txtCOMSERVICE.
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        '===========ค้นจากอะไร==============


        If vPSEARCH = "1" Then '===== PID

            ' vPSEARCH picks which search box gets focus at start: 1 for PID, 2 for HN, 3 for
            ' citizen ID, 4 for name, as the inline marks show. Any other value leaves focus where
            ' it is.
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then '=====HN
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then '=====เลขบัตรประชาชน
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then '=====ชื่อ-สกุล
            txtName.Select()
        End If

        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' Decides whether the error-list button is visible.
        CheckError()
    End Sub
    ''' <summary>
    ''' Enter with a PID looks up a live person, meaning STATUS_AF is not '8'. Exactly one match
    ''' goes on to SearchData. Several matches, or none, show a message, and none also clears the
    ''' panel. Enter on an empty box moves focus to txtHN, so repeated Enter walks PID, HN, CID,
    ''' then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text <> "" Then
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND STATUS_AF <> '8' ")

                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ds.Tables(0).Rows.Count < 1 Then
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
    ''' Same flow as the PID search but matches on HN. An empty box passes focus to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtHN.Text <> "" Then
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlValue(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ds.Tables(0).Rows.Count < 1 Then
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
    ''' Removes the mask placeholders '_' and spaces from the masked CID, passes the result through
    ''' Encode and compares it with the CID column. With no match, the user may choose to open
    ''' frmPersonAdd. Exceptions here end the handler without any message.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Records that Enter ran the lookup, so the Leave handler does not repeat it.
                tmpEnter = True
                ' A box holding only mask placeholders counts as empty, and focus moves on to
                ' txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()

                Else

                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlValue(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")


                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ds.Tables(0).Rows.Count < 1 Then
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                            Dim newCID As String = ""
                            newCID = txtCID.Text
                            ' ClearData empties the panel before the add dialog opens.
                            ClearData()

                            tmpAdd = True

                            Dim fmp As New frmPersonAdd
                            fmp.ShowDialog()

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
    ''' Runs the same encoded CID lookup when focus leaves txtCID while tmpEnter is still False.
    ''' With no match, it offers to open frmPersonAdd, as the Enter path does.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then

            Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlValue(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ds.Tables(0).Rows.Count < 1 Then
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                    Dim newCID As String = ""
                    newCID = txtCID.Text
                    ClearData()

                    tmpAdd = True

                    Dim fmp As New frmPersonAdd
                    fmp.ShowDialog()

                Else
                    Exit Sub
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The name search runs only while the PID and CID boxes are empty and SearchForm is empty.
    ''' vName passes the typed name to frmNameSearch, and pPID carries back the chosen person. That
    ''' person is then resolved to a CID and shown.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim fmp As New frmNameSearch
                        fmp.ShowDialog()
                        ' vName is cleared as soon as the dialog closes.
                        vName = ""

                        If pPID <> "" Then
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf ds.Tables(0).Rows.Count < 1 Then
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
    ''' Works like the name search but passes both the last name (vLname) and the first name (vName)
    ''' to frmNameSearch. pPID is cleared afterwards unless the lookup found no row or several rows,
    ''' since those paths exit first.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then

                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim fmp As New frmNameSearch
                        fmp.ShowDialog()

                        vLname = ""
                        If pPID <> "" Then

                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf ds.Tables(0).Rows.Count < 1 Then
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
    ''' Loads the person whose CID is tmpCID into the panel: ids, name with prename text, sex, birth
    ''' date and age, and photo. It then refreshes the record list. When no live row matches, only
    ''' ClearData takes effect, and ListView1 keeps its previous items.
    ''' </summary>
    Private Sub SearchData()

        ClearData()
        Dim ds As DataSet
        Dim fname As String = ""
        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlValue(tmpCID) & "' AND STATUS_AF <> '8' ")


        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString()
            ' Sets the shared variables pPID and hHID to the found person's PID and HID.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString()

            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = (ds.Tables(0).Rows(0)("HN").ToString())
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME pass through Decode before display, and tmpCID becomes the
                ' decoded CID text.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then

                fname = ds.Tables(0).Rows(0)("PRENAME").ToString()

                ' Turns the prename code into its text, which is put in front of the first name
                ' without a space.
                fname = Lc_Business.SELECT_NAME_PRENAME(fname)


            Else
                fname = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = fname & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            'SEX
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString()
                ' Sex codes other than 1 and 2 leave txtSex unchanged, because ClearData does not
                ' empty it.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is read as yyyyMMdd. 543 is added to its four-digit year before parsing with
            ' the current culture, so '19850312' becomes '25280312'. CheckDate must accept the
            ' parsed date before the birth date and age are shown.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then

                Dim vBirth As String = CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                Dim vCheckBirth As Date = Date.ParseExact(vBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                If CheckDate(vCheckBirth.ToString("dd/MM/yyyy")) = True Then

                    txtBIRTH.Text = DateTime.ParseExact(vBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim vBirth2 As Date = DateTime.ParseExact(vBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim Ty As Integer = 0
                    Dim Tm As Integer = 0
                    Dim Td As Integer = 0
                    Dim tmpAgeC As String = Nothing

                    ' The age comes from a DateTime built from the elapsed ticks. That DateTime
                    ' counts from 1 January of year 1, so 1 is subtracted from its year, month and
                    ' day. Example: 400 days elapsed gives 5 February of year 2, which reads as 1
                    ' year 1 month 4 days. Month lengths follow the calendar from year 1, not the
                    ' months the person actually lived through.
                    If vBirth2 < DateTime.Now Then

                        Dim Span As TimeSpan = DateTime.Now - vBirth2
                        Dim dt As DateTime = New DateTime(Span.Ticks)

                        Ty = dt.Year - 1
                        Tm = dt.Month - 1
                        Td = dt.Day - 1
                        txtAGE.Text = Ty.ToString & " ปี " & Tm.ToString & " เดือน " & Td.ToString & " วัน "

                        tmpAge = Ty.ToString
                        tmpAgeM = Tm.ToString
                        tmpAgeD = Td.ToString

                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtBIRTH.Text = Nothing
            End If


            '                  IMAGE

            If vImage = "0" Then
                ' With vImage "0", the photo comes from files in PicPer, tried in this order:
                ' PID.png, PID.jpg, CID.png, CID.jpg. If none exists, a default picture is chosen
                ' by the SEX column: '1' gives man.png, anything else woman.png. Any other vImage
                ' value reads the picture from the database through ShowImage.
                If IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf ds.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
            Else

                ShowImage()
            End If

            ' The record buttons stay disabled until a row in the refreshed list is clicked.
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            Showdata()

        End If
    End Sub
    ''' <summary>
    ''' Reads the first IMG blob for the shown CID from m_image_person and decodes it as an image. A
    ''' decode error is ignored and leaves the previous picture. When no row is stored, the default
    ''' picture follows tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlValue(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            Try
                Dim MyByteArray() As Byte = ds.Tables(0).Rows(0)("IMG")
                Dim MyMemoryStream As New IO.MemoryStream(MyByteArray)

                Dim myImage As Image = Image.FromStream(MyMemoryStream)
                PictureBox1.Image = myImage
                MyMemoryStream.Close()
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
    ''' Empties only the person text boxes. txtSex, the photo, the record list and the edit fields
    ''' keep their values.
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
    ''' Lists the shown person's live service records, newest DATE_SERV first. The count uses the
    ''' '#,##0' format, so 1234 rows shows as 1,234. With no rows, the list is cleared and the count
    ''' shows 0.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_community_service", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 with one item per record row, adding subitems in the column order set at
    ''' load. Service and provider codes are turned into names by Lc_Business lookups, one call per
    ''' row. Even-indexed rows are tinted, and any error raised while filling shows in a message
    ''' box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str() As String
        Dim dr As DataRow
        Try
            ListView1.Items.Clear()
            Dim objListViewItem As ListViewItem
            Dim i As Integer = 0
            Dim Fdate As String = ""


            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                objListViewItem = ListView1.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("DATE_SERV")) Then
                    objListViewItem.SubItems.Add(dr("DATE_SERV"))
                    ' DATE_SERV gets the same +543 year shift as the birth date before parsing.
                    ' For example, '20240115' is parsed from '25670115' and shown in 'd MMM yyyy'
                    ' form.
                    objListViewItem.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDATESERV = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")

                Else
                    objListViewItem.SubItems.Add("")
                    objListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("COMSERVICE")) Then
                    objListViewItem.SubItems.Add(dr("COMSERVICE"))
                    objListViewItem.SubItems.Add(Lc_Business.SELECT_NAME_COMSERVICE(dr("COMSERVICE")))
                Else
                    objListViewItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("PROVIDER")) Then
                    objListViewItem.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    objListViewItem.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(dr("CODE_ID")) Then
                    objListViewItem.SubItems.Add(dr("CODE_ID"))
                Else
                    objListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("SEQ")) Then

                    objListViewItem.SubItems.Add(dr("SEQ"))

                Else
                    objListViewItem.SubItems.Add("")
                End If
                If objListViewItem.Index Mod 2 = 0 Then
                    objListViewItem.BackColor = Color.MintCream
                End If
                ' Set after the stripe so that STATUS_AF 0 rows always show orange. CheckError
                ' counts these same rows to decide whether the error button is visible.
                If dr("STATUS_AF") = 0 Then
                    objListViewItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmErrorList with ckFile set to COMMUNITY_SERVICE. If the dialog leaves a PID in pPID,
    ''' that person is looked up and shown the same way as a PID search.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "COMMUNITY_SERVICE"
        Dim fmp As New frmErrorList
        fmp.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID

            Try

                Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ds.Tables(0).Rows.Count < 1 Then
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


        End If
    End Sub
    ''' <summary>
    ''' Opens frmPersonAdd for the shown person by passing the PID through pPID, and clears pPID
    ''' once the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        pPID = txtPID.Text
        Dim fmp As New frmPersonAdd
        fmp.ShowDialog()
        pPID = ""

    End Sub
    ''' <summary>
    ''' Lets the user pick a person in frmSearchPersonFromHome, then shows the PID that comes back
    ''' in pPID.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim fmp As New frmSearchPersonFromHome
        fmp.ShowDialog()


        If pPID <> "" Then

            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf ds.Tables(0).Rows.Count < 1 Then
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the clicked record into the edit fields. tmpROWID takes its value from the text of the
    ''' last selected item; with nothing selected, it keeps its previous value and that record is
    ''' reloaded. The row is fetched again by ROWID rather than read from the list, and then Save
    ''' and Delete are enabled.
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        Dim l As ListViewItem
        For i = 0 To ListView1.SelectedItems.Count - 1
            l = ListView1.SelectedItems.Item(i)

            tmpROWID = l.SubItems(0).Text
        Next
        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_community_service", "WHERE ROWID = '" & SqlValue(tmpROWID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpSEQ = ds.Tables(0).Rows(0)("SEQ")
            If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_SERV")) Then
                ' Shown as dd/MM/yyyy after the same +543 year shift. cmdDel_Click parses this
                ' text back and subtracts 543 from the year.
                txtDATE_SERV.Text = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("COMSERVICE")) Then
                txtCOMSERVICE.Text = ds.Tables(0).Rows(0)("COMSERVICE")
                lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                ' Keeps the combo on the record's provider so that both provider controls agree.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                ' CODE_ID holds comma-separated error codes. The label shows the codes, and its
                ' tooltip lists their descriptions.
                lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If
            cmdSave.Enabled = True
            cmdDel.Enabled = True
        End If
        Call CheckData()
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' Colours the service-code box pink when it holds nothing but mask placeholders, and yellow
    ''' otherwise.
    ''' </summary>
    Private Sub CheckData()
        If txtCOMSERVICE.Text.Replace("_", "") = "" Then
            txtCOMSERVICE.BackColor = Color.LightPink
        Else
            txtCOMSERVICE.BackColor = Color.FromArgb(255, 255, 128)
        End If


    End Sub
    ''' <summary>
    ''' Acts on keys only while the box holds a code. Down moves focus into the popup and selects
    ''' its first item. Enter hides the popup, refreshes the description label and reruns the
    ''' search.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyDown
        If txtCOMSERVICE.Text.Replace("_", "") <> "" Then
            Try
                If e.KeyCode = Keys.Escape Then
                    ListView5.Visible = False
                End If
                If e.KeyCode = Keys.Down Then
                    ListView5.Focus()
                    ListView5.Items(0).Selected = True
                End If
                If e.KeyCode = Keys.Enter Then

                    ListView5.Visible = False
                    lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
                    ' Matches codes that start with the typed text, or descriptions that contain
                    ' it, among STATUS '1' entries. Spaces are removed first, so typing '1 2'
                    ' searches '12%' and '%12%'.
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("COMSERVICE_CODE,COMSERVICE_DESC,STATUS", "l_comservice", " WHERE (COMSERVICE_CODE LIKE '" & SqlValue(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%' OR COMSERVICE_DESC LIKE '%" & SqlValue(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY COMSERVICE_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayData2(ds)

                    Else
                        ListView5.Items.Clear()

                    End If

                End If
            Catch ex As Exception

            End Try
        End If

        CheckData()
    End Sub
    ''' <summary>
    ''' Every key except Enter and Escape, while the box has text, shows the popup and refreshes it
    ''' with the same search that Enter runs. The list therefore follows typing.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyUp
        Try
            If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Escape Then
                If txtCOMSERVICE.Text.Length > 0 Then
                    ListView5.Visible = True
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("COMSERVICE_CODE,COMSERVICE_DESC,STATUS", "l_comservice", " WHERE (COMSERVICE_CODE LIKE '" & SqlValue(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%' OR COMSERVICE_DESC LIKE '%" & SqlValue(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY COMSERVICE_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayData2(ds)

                    Else
                        ListView5.Items.Clear()

                    End If
                End If
            End If

        Catch ex As Exception

        End Try

        CheckData()
    End Sub
    ''' <summary>
    ''' Fills the popup with code and description, using '-' for null values, and tints STATUS '0'
    ''' entries pink.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim str() As String
        Cursor.Current = Cursors.WaitCursor
        Dim dr As DataRow
        Try
            ListView5.Items.Clear()
            Dim objListViewItem As ListViewItem
            Dim i As Integer = 0
            ListView5.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr("COMSERVICE_CODE")) Then
                    objListViewItem = ListView5.Items.Add(dr("COMSERVICE_CODE"))
                Else
                    objListViewItem = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(dr("COMSERVICE_DESC")) Then
                    objListViewItem.SubItems.Add(dr("COMSERVICE_DESC"))
                Else
                    objListViewItem.SubItems.Add("-")
                End If
                If dr("STATUS") = "0" Then
                    objListViewItem.BackColor = Color.LightPink
                End If

            Next
            ListView5.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the code of the selected popup item into txtCOMSERVICE and shows its description.
    ''' With nothing selected, it reuses the previous tmpCode.
    ''' </summary>
    Private Sub ListView5Action()
        Dim i As Integer

        For i = 0 To ListView5.SelectedItems.Count - 1

            Dim l As ListViewItem = ListView5.SelectedItems.Item(i)
            tmpCode = l.SubItems(0).Text

        Next
        txtCOMSERVICE.Text = tmpCode
        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
        Call CheckData()
    End Sub
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
    End Sub
    ''' <summary>
    ''' Fires each time the selection moves, including arrow-key moves. The text box therefore
    ''' tracks the highlighted code before the user confirms with a click or Enter.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub
    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Requires a non-empty service code that CheckCOMSERVICE accepts. It then updates the loaded
    ''' tmpROWID row with that code, the provider code from txtPROVIDER, an update stamp and a new
    ''' STATUS_AF. Database errors are swallowed without a message, and the list is refreshed either
    ''' way.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        If txtCOMSERVICE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายการการรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

            If CheckCOMSERVICE(txtCOMSERVICE.Text) = False Then
                MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCOMSERVICE.Select()
                txtCOMSERVICE.SelectAll()
                Exit Sub
            End If


            Dim vCOMSERVICE As String = txtCOMSERVICE.Text.Replace("_", "")
            Dim vPROVIDER As String = txtPROVIDER.Text
            ' Takes the first four characters of MySQL_Sysdate as a year, subtracts 543, and
            ' appends the next ten characters unchanged.
            Dim D_UPDATE As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' A saved row gets STATUS_AF '2'. It still appears in Showdata, which filters out only
            ' '8', and it loses the orange marking that applies to '0'.
            Dim vStatusAF As String = "2"

            Try

                Lc_BusinessEntity.Updatem_table("m_community_service", " COMSERVICE = '" & SqlValue(vCOMSERVICE) & "',PROVIDER = '" & SqlValue(vPROVIDER) & "',D_UPDATE = '" & D_UPDATE & "', STATUS_AF = '" & vStatusAF & "' ", "ROWID = '" & SqlValue(tmpROWID) & "'")

                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception


            End Try
        End If
        Showdata()
    End Sub
    ''' <summary>
    ''' Cancels the loaded record instead of removing it. The current provider must have a citizen
    ''' ID and the user must confirm. The handler then writes a correction entry to m_data_correct,
    ''' sets STATUS_AF '8' on the row, and stamps every record with the same person and service
    ''' date.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim vEDITOR_CID As String
        vEDITOR_CID = Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)

        If vEDITOR_CID = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub

        Else


            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
            ' Converts the displayed date text to a Date implicitly, so the current culture must
            ' be able to read it. It then subtracts 543 from the year to match the stored
            ' DATE_SERV. Example: text parsed as 2567-01-15 becomes '20240115'.
            Dim dSERV As Date = txtDATE_SERV.Text
            Dim dSERV2 As String = dSERV.ToString("yyyyMMdd")
            dSERV2 = CDbl(dSERV2.ToString.Substring(0, 4)) - 543 & dSERV2.ToString.Substring(4, 4)

            Dim D_UPDATE As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            '=============m_data_correct==============
            Dim vCond As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & tmpSEQ & "#,#COMSERV#:#" & lblCOMSERVICE.Text & "#,#EDITOR_CID#:#" & vEDITOR_CID & "#}"
            ' vCond is a key-value record that uses '#' in place of quotes. It holds the hospital
            ' code, PID, SEQ, the description text from lblCOMSERVICE and the editor's CID. It is
            ' stored with TABLENAME COMMUNITY_SERVICE and STATUS_AF '1'.
            Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlValue(vHcode) & "','COMMUNITY_SERVICE','" & SqlValue(vCond) & "','" & D_UPDATE & "','1'")

            ' STATUS_AF '8' hides the row from Showdata and from the person lookups, which all
            ' filter on STATUS_AF <> '8'.
            Lc_BusinessEntity.Updatem_table("m_community_service", " STATUS_AF = '8', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & SqlValue(vUSERID) & "' ", "ROWID = '" & SqlValue(tmpROWID) & "'")


            ' Stamps D_UPDATE and USER_REC on every record of this person with the same service
            ' date, including the row just cancelled.
            Lc_BusinessEntity.Updatem_table("m_community_service", " D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & SqlValue(vUSERID) & "' ", "PID = '" & SqlValue(txtPID.Text) & "' AND DATE_SERV = '" & SqlValue(dSERV2) & "'")

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            Showdata()
            Call ClearDataCom()
        End If
    End Sub
    ''' <summary>
    ''' Resets the edit fields after a cancel. Setting SelectedIndex to 0 requires at least one
    ''' provider in the combo.
    ''' </summary>
    Private Sub ClearDataCom()
        txtDATE_SERV.Text = ""
        txtCOMSERVICE.Text = ""
        lblCOMSERVICE.Text = ""
        txtPROVIDER.Text = Nothing
        cboPROVIDER.SelectedIndex = 0
        lblErrorCode.Text = ""
    End Sub
    ''' <summary>
    ''' Splits CODE_ID on commas, looks each code up in l_configcheck and joins the descriptions
    ''' with commas into the tooltip of lblErrorCode. Example: 'A1,B2' with both found gives
    ''' 'descA,descB'. A code with no row repeats the previous description, or adds an empty one if
    ''' it comes first. An empty input exits before the tooltip is set, so the old tooltip stays.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim aText() As String
        Dim ErrorDesc As String = ""
        Dim ck As String
        tmpErrorDesc2 = ""

        Try
            If strVal = "" Then
                Exit Sub
            End If
            aText = strVal.Split(CChar(","))
            For Each ck In aText
                Dim dsCoErr As DataSet = Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlValue(ck) & "'")
                If dsCoErr.Tables(0).Rows.Count > 0 Then
                    ErrorDesc = dsCoErr.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = ErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & ErrorDesc
                End If
            Next ck
        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Opens frmComServiceList with comservform set and takes the chosen code from cCOMACTIVITY. An
    ''' empty cCOMACTIVITY clears the box. The shared value is cleared afterwards.
    ''' </summary>
    Private Sub cmdCOMACTIVITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOMACTIVITY.Click
        comservform = True
        Dim fmp As New frmComServiceList
        fmp.ShowDialog()

        txtCOMSERVICE.Text = cCOMACTIVITY
        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
        cCOMACTIVITY = ""
        CheckData()
    End Sub
    ''' <summary>
    ''' A non-empty code that fails CheckCOMSERVICE keeps focus in the box with its text selected.
    ''' An empty box may be left freely.
    ''' </summary>
    Private Sub txtCOMSERVICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMSERVICE.Leave
        If txtCOMSERVICE.Text.Replace("_", "") <> "" Then

            If CheckCOMSERVICE(txtCOMSERVICE.Text) = False Then
                MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCOMSERVICE.Select()
                txtCOMSERVICE.SelectAll()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter selects the combo entry whose value equals the typed provider code. The Leave handler
    ''' does the same.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        cboPROVIDER.SelectedValue = txtPROVIDER.Text
    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on user choices, not when code sets SelectedValue.
        ' These handlers therefore sync the two controls without triggering each other in a loop.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' Shows the error-list button only when some m_community_service row, for any person, has
    ''' STATUS_AF '0'. It runs only at load.
    ''' </summary>
    Private Sub CheckError()

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("ROWID", " m_community_service  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then

            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Prepares text for the quoted SQL literals built in this form by doubling backslashes and
    ''' single quotes. Nothing becomes ''. Example: it's\x becomes it''s\\x.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
