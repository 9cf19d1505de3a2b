' Records laboratory results that a person received at service units other than the local one
' (vHcode) in m_lab, joined to the l_labprice catalogue. On a single match, each person lookup
' (PID, HN, CID, name, home search) sets tmpCID and calls SearchData. SearchData fills the
' identity fields and photo, then Showdata reloads ListView1 through DisplayData. Clicking a row
' runs ListViewAction, which sets tmpROWID, tmpLABPLACE and tmpUpdate, so cmdSave updates instead
' of inserting and cmdDel can mark the row STATUS_AF '8'. Dialogs exchange values through shared
' globals such as pPID, gICD2 and sLABRESULT, which are set before ShowDialog and cleared after.
Imports System.IO
Imports System.Globalization

Public Class frmLabCoverage

    ''' <summary>
    ''' Holds the CID exactly as read from the m_person column, and SearchData queries by that
    ''' value. SearchData then overwrites it with the Decode result shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set True when Enter is pressed in txtCID. txtCID_Leave runs its own lookup only while this
    ''' is False, so the Enter and Leave paths don't both search.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set True just before frmPersonAdd is opened from a CID lookup that found no person.
    ''' </summary>
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person. ShowImage uses "1" to pick man.png and any other value to
    ''' pick woman.png when no stored picture exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Elapsed whole years of the loaded person as text, computed in SearchData; tmpAgeM and
    ''' tmpAgeD hold the months and days.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' ROWID of the m_lab row last picked in ListView1. The update in cmdSave and the delete in
    ''' cmdDel both target this row.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' True once ListViewAction has loaded a record, which makes cmdSave update tmpROWID instead of
    ''' inserting. cmdSave and cmdDel set it back to False when they finish.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Raw DATE_SERV text of the picked row, copied from the hidden second column of ListView1.
    ''' </summary>
    Dim tmpDATE_SERV As String = ""
    Dim chkData As Boolean = False
    Dim tmpErrorDesc2 As String = ""

    ''' <summary>
    ''' Catalogue values for the chosen lab code. cmdSave and cmdLabSearch fill them from
    ''' l_labprice, and Listview11Action fills them from ListView11 columns. When a lookup finds no
    ''' active row, they keep their previous values.
    ''' </summary>
    Dim tmpLABCOST As Double = 0
    Dim tmpLABFU As String = ""
    ''' <summary>
    ''' LABTYPE from l_labprice. cmdSave refuses "2", and cmdLabSearch inserts only for "1".
    ''' </summary>
    Dim tmpLABTYPE As String = ""
    ''' <summary>
    ''' Result input mode. "1" uses cboLabResult for coded values, "2" uses a free-text box that
    ''' starts empty, and ListViewAction uses "0" for text that defaults to "0.00".
    ''' </summary>
    Dim tmpResultType As String = ""
    ''' <summary>
    ''' SEQ of the picked row, read from hidden column 9 of ListView1.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' HOSPCODE of the picked record. It is empty until ListViewAction loads a record with a
    ''' HOSPCODE, and cmdSave and cmdDel stop while it is empty.
    ''' </summary>
    Dim tmpLABPLACE As String = ""

    ''' <summary>
    ''' Escape hides the lab popup. F12 clears the person and entry fields and focuses the search
    ''' box chosen by vPSEARCH: "1" PID, "2" HN, "3" CID, "4" name. Every key reaching this handler
    ''' disables cmdDel; ListViewAction re-enables it when a row is picked.
    ''' </summary>
    Private Sub frmLabCoverage_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        cmdDel.Enabled = False
        If e.KeyCode = Keys.Escape Then
            Me.ListView11.Visible = False
        ElseIf e.KeyCode = Keys.F12 Then
            ' ClearData resets only the identity fields, so the entry fields are cleared one by
            ' one here.
            ClearData()

            txtDATE_SERV.Text = ""
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
            txtLABCODE.Text = ""
            txtLAB.Text = ""
            txtLABRESULT.Text = ""
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()

            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds both column layouts. Zero-width columns carry hidden values that are read back by
    ''' position. ListViewAction reads ROWID, raw DATE_SERV and SEQ from ListView1 columns 0, 1 and
    ''' 9. Listview11Action reads UNIT, RESULT_TYPE and LABFU from ListView11 columns 4, 5 and 6.
    ''' </summary>
    Private Sub frmLabCoverage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.ListView11.Visible = False
        cboLabResult.Visible = False
        ' DisplayData adds subitems in exactly this order. Adding or moving a column therefore
        ' means changing DisplayData and the indices in ListViewAction too.
        With Me.ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 350, HorizontalAlignment.Left)

            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)

            .Columns.Add("สถานที่ตรวจ", 200, HorizontalAlignment.Left)


            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ' The order must match the subitems that DisplayDataLAB writes.
        With Me.ListView11
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 400, HorizontalAlignment.Left)
            .Columns.Add("LABPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)

        End With
        Me.ListView11.View = View.Details
        Me.ListView11.GridLines = True

    End Sub

    ''' <summary>
    ''' Looks up a person by PID when Enter is pressed. Only rows whose STATUS_AF is not '8' count.
    ''' One match loads the person, several matches only show an error, and none clears the identity
    ''' fields. An empty box moves focus to txtHN, so Enter chains through PID, HN, CID and name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")

                    ' Exactly one row is required; duplicates are reported rather than picked
                    ' between.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If

                Else
                    txtHN.Select()
                End If
            End If

        Catch ex As Exception
            ' Any lookup error is shown as its message text only.
            MessageBox.Show(ex.Message, "")

        End Try
    End Sub


    ''' <summary>
    ''' Same flow as txtPID_KeyDown, matching on HN instead. An empty box moves on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")

                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' CID lookup on Enter. Mask underscores and spaces are stripped before the emptiness test and
    ''' before Encode, so the query compares against the column in encoded form. When nothing
    ''' matches, a Yes answer clears the identity fields and opens frmPersonAdd. Errors here are
    ''' dropped without a message.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter handled this CID so that txtCID_Leave skips its lookup.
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
                        ' vResult is True only when the user answers Yes.
                        Dim vResult As Boolean = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes
                        If vResult = True Then
                            Dim CID As String = ""
                            CID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            ' The dialog is modal, and the lookup ends when it closes without
                            ' reloading any person.
                            Dim frm As New frmPersonAdd()
                            frm.ShowDialog()
                        Else
                            Exit Sub
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box and Enter was not pressed. Unlike the
    ''' KeyDown path, it does not test for an empty box before querying.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                Dim vResult As Boolean = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes

                If vResult = True Then
                    Dim CID As String = ""
                    CID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frm As New frmPersonAdd()
                    frm.ShowDialog()
                Else
                    Exit Sub
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search, run only while the PID and CID boxes are empty and SearchForm is empty. vName
    ''' passes the typed name to frmNameSearch and is cleared afterwards. A non-empty pPID after the
    ''' dialog closes is treated as the chosen person and looked up by PID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text

                        Dim frm As New frmNameSearch()
                        frm.ShowDialog()
                        vName = ""
                        ' pPID is read only after the dialog has closed; an empty value means
                        ' nothing is loaded.
                        If pPID <> "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Surname variant of the name search. It passes both vName and vLname to frmNameSearch and
    ''' clears vLname afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch()
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                        ' Reached after a single match or when no PID came back. It clears pPID so
                        ' a later search starts empty.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose CID column equals tmpCID, so callers must set tmpCID first. It fills
    ''' the identity fields, works out the age from BIRTH, shows a photo and reloads the lab list.
    ''' It also sets the shared pPID and hHID. When no row matches, the fields stay cleared and
    ''' ListView1 keeps its old contents.
    ''' </summary>
    Private Sub SearchData()
        ClearData()


        Dim ds As DataSet
        Dim vAge As String = ""

        ' Only rows whose STATUS_AF is not '8' are considered; the first row is used.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString()
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString()
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString()
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' After this, tmpCID holds the Decode result instead of the stored form.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString()

                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                ' vAge is reused to hold the prename title from SELECT_NAME_PRENAME, which is
                ' prefixed to the first name below. It is Nothing when PRENAME is null.
                vAge = ds.Tables(0).Rows(0)("PRENAME").ToString()
                vAge = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(vAge)
            Else
                vAge = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = vAge & Decode(ds.Tables(0).Rows(0)("NAME")).ToString()
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString()
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                ' SEX "1" and "2" get a label. Any other value leaves txtSex empty, as ClearData
                ' left it.
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString()
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is expected to be an 8-character yyyyMMdd string. Otherwise no birth date or
            ' age is shown.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' The year is raised by 543 before parsing with the current culture. For example,
                ' "19900315" becomes "25330315".
                Dim DATE_DB As String = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString().Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString().Substring(4, 4)
                Dim DBHCODE = DateTime.ParseExact(DATE_DB, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' CheckDate receives the parsed date as dd/MM/yyyy text. When it returns False,
                ' txtAGE shows the invalid-birthdate text instead of an age.
                If CheckDate(DBHCODE.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(DATE_DB, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim birthDate As DateTime = DateTime.ParseExact(DATE_DB, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim CYear As Integer = 0
                    Dim CMonth As Integer = 0
                    Dim CDay As Integer = 0
                    Dim sAge As String = Nothing
                    If birthDate < DateTime.Now Then
                        ' The elapsed ticks become a DateTime counted from 1 January of year 1, so
                        ' subtracting 1 from its year, month and day gives elapsed years, months
                        ' and days. For example, 400 days gives 5 February of year 2, which is 1
                        ' year, 1 month, 4 days.
                        Dim timeSpan As TimeSpan = DateTime.Now - birthDate
                        Dim span As New DateTime(timeSpan.Ticks)

                        CYear = span.Year - 1
                        CMonth = span.Month - 1
                        CDay = span.Day - 1
                        txtAGE.Text = CYear.ToString() & " ปี " & CMonth.ToString() & " เดือน " & CDay.ToString() & " วัน "
                        tmpAge = CYear.ToString()
                        tmpAgeM = CMonth.ToString()
                        tmpAgeD = CDay.ToString()
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", a file in PicPer is tried as PID.png, PID.jpg, CID.png, then
            ' CID.jpg. If none exists, man.png is used for SEX "1" and woman.png otherwise. Any
            ' other vImage value uses the stored image through ShowImage.
            If vImage = "0" Then

                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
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

            ' Showdata reloads the records for the PID just written to txtPID.
            ListView1.Items.Clear()
            Showdata()
        End If

    End Sub

    ''' <summary>
    ''' Reads the person's picture bytes from m_image_person by CID and shows them in PictureBox1. A
    ''' decoding error is caught and leaves the previous picture. With no stored row it falls back
    ''' to a default picture chosen from tmpSex, which SearchData sets beforehand.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim mybyte() As Byte
                ' The IMG value must be a byte array; any other type throws here and goes to the
                ' Catch.
                mybyte = CType(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim stream As MemoryStream = New MemoryStream(mybyte)
                Dim myimage As Image = Image.FromStream(stream)
                PictureBox1.Image = myimage
                stream.Close()
            Catch ex As Exception

            End Try
        Else
            ' Sex "1" gets man.png; any other value, including empty, gets woman.png.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the identity fields and age only. The photo, ListView1, the entry fields and the tmp
    ''' state are left unchanged.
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
    ''' Reloads ListView1 with the records for txtPID, newest DATE_SERV first and then by ROWID. The
    ''' inner join keeps only records whose LAB_CODE exists in l_labprice. An empty result clears
    ''' the list.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet
        Dim WHERE2 As String = ""
        ' With RadioButton1 checked, only rows with a non-empty HOSPCODE other than vHcode remain.
        ' For example, with vHcode "12345", rows with HOSPCODE null, "" or "12345" are dropped and
        ' "67890" is kept.
        If RadioButton1.Checked = True Then
            WHERE2 = " AND (IFNULL(HOSPCODE,'') <> '" & vHcode & "' AND IFNULL(HOSPCODE,'') <> '')"
        Else
            WHERE2 = ""
        End If

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab A JOIN l_labprice C ON(A.LAB_CODE = C.LAB_CODE) ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' " & WHERE2 & "  ORDER BY DATE_SERV DESC,A.ROWID")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one item per joined row, adding subitems in the column order set in
    ''' frmLabCoverage_Load. Each row runs its own lookups for lab name, result list, unit and
    ''' hospital, so the query count grows with the history. An exception stops the fill and shows
    ''' an Error002 box; items already added stay.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim DATA1 As String() = Nothing

        Dim Dateconvert As String = ""
        Dim ListViewDate As String = ""

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(r)
                    ' The item text is ROWID, which ListViewAction reads back to find the record.
                    Dim lvi As ListViewItem = ListView1.Items.Add(.Item("ROWID"))


                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        If .Item("DATE_SERV") <> "" Then
                            lvi.SubItems.Add(.Item("DATE_SERV"))
                            ' Column 2 shows DATE_SERV with the year raised by 543. For example,
                            ' "20240115" is parsed as "25670115" and shown in d MMM yyyy form.
                            lvi.SubItems.Add(DateTime.ParseExact((CDbl(.Item("DATE_SERV").ToString().Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            ListViewDate = DateTime.ParseExact((CDbl(.Item("DATE_SERV").ToString().Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                        Else
                            lvi.SubItems.Add("")

                            lvi.SubItems.Add("")
                        End If
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")

                    End If
                    ' Shows "code : name". A null code shows the not-recorded text.
                    If Not IsDBNull(.Item("LAB_CODE")) Then
                        lvi.SubItems.Add(.Item("LAB_CODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_LAB(.Item("LAB_CODE")))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")

                    End If

                    If Not IsDBNull(.Item("LABRESULT")) Then
                        lvi.SubItems.Add(.Item("LABRESULT"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")

                    End If

                    ' If the lab code has coded values in l_lab_result, the display column shows
                    ' the name of the stored value from SELECT_NAME_LABRESULT. Otherwise it
                    ' repeats the raw LABRESULT.
                    Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(.Item("LAB_CODE").ToString()) & "'")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(.Item("LAB_CODE"), .Item("LABRESULT")))
                    Else
                        lvi.SubItems.Add(.Item("LABRESULT"))

                    End If
                    ' The unit comes from the catalogue by LAB_CODE, not from the m_lab row.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(.Item("LAB_CODE")))


                    ' A null HOSPCODE is shown as the name of the local unit vHcode.
                    If Not IsDBNull(.Item("HOSPCODE")) Then
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("HOSPCODE")))
                    Else
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(vHcode))
                    End If

                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        If .Item("D_UPDATE") <> "" Then
                            ' D_UPDATE is expected as 14 digits, yyyyMMddHHmmss. Its date part is
                            ' checked with CheckDate first, and only a valid value is shown with
                            ' its time. For example, "20240115093000" is parsed as
                            ' "25670115093000".
                            If CheckDate(DateTime.ParseExact((CDbl(.Item("D_UPDATE").ToString().Substring(0, 4)) + 543) & .Item("D_UPDATE").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                                lvi.SubItems.Add("")
                            Else
                                lvi.SubItems.Add(DateTime.ParseExact((CDbl(.Item("D_UPDATE").ToString().Substring(0, 4)) + 543) & .Item("D_UPDATE").ToString().Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                            End If
                        Else
                            lvi.SubItems.Add("")
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("SEQ")) Then
                        lvi.SubItems.Add(.Item("SEQ"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    ' Even rows get a light tint. A STATUS_AF of 0 then overrides it with orange.
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.MintCream

                    End If
                    If .Item("STATUS_AF") = 0 Then
                        lvi.BackColor = Color.Orange
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSearchPersonFromHome. If a PID is left in pPID afterwards, that person is loaded
    ''' the same way the PID box does.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome()
        frm.ShowDialog()

        If pPID <> "" Then

            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd only when pPID is set, which SearchData does whenever it loads a person.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If pPID <> "" Then
            Dim frm As New frmPersonAdd()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Either radio button re-queries the list with or without the outside-unit filter in Showdata.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        Showdata()
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        Showdata()
    End Sub

    ''' <summary>
    ''' Validates the service date on Enter: CheckDate must accept the text, and the date must not
    ''' be after today. A rejected date clears the box, tints it pink and keeps focus. An accepted
    ''' or empty date moves on to txtVACCINEPLACE.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        Dim Dates As DateTime
                        Dim dateTh As DateTime
                        ' The text is converted to DateTime implicitly, using the current culture.
                        Dates = txtDATE_SERV.Text
                        ' The year is lowered by 543 before CheckDateToday. For example, a date
                        ' read as 15 January 2567 is passed as "20240115".
                        dateTh = Dates.AddYears(-543)

                        If CheckDateToday(dateTh.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If
                txtVACCINEPLACE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks when focus leaves the box. A bad date is cleared and tinted, but focus
    ''' is not pulled back.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim Dates As DateTime
                Dim dateTh As DateTime
                Dates = txtDATE_SERV.Text
                dateTh = Dates.AddYears(-543)

                If CheckDateToday(dateTh.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                Else

                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Enter copies the picker value into txtDATE_SERV as dd/MM/yyyy. The copied text skips the
    ''' txtDATE_SERV checks until that box is left or gets Enter.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Losing focus copies the value again and moves on to the place box.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtVACCINEPLACE.Select()
    End Sub

    ''' <summary>
    ''' Every value change keeps txtDATE_SERV in step with the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Checking the box fills the place with vHmain and its hospital name; unchecking clears both.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            txtVACCINEPLACE.Text = vHmain
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        Else
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' frmHospSearch returns its choice in vTmpHcode. The value is copied and cleared at once so
    ''' the next dialog starts empty.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch()
        frm.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)

    End Sub

    ''' <summary>
    ''' Adds lab results through the search dialogs once a service date and place are set.
    ''' frmLabSearch opens with sLABRESULT_COVER "1". When it reports sLABRESULT "1", gICD2 holds
    ''' comma-separated lab codes. For each code, frmLabGroupResult collects a result in
    ''' sLABRESULT_DATA, which is inserted when the code's LABTYPE is "1". The shared flags are
    ''' cleared at the end on every path.
    ''' </summary>
    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดสถานที่ตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If

        ' The date text converts through the current culture. The year of the yyyyMMdd form is
        ' then lowered by 543, so "25670115" becomes "20240115" for DATE_SERV.
        Dim dateTh As DateTime = txtDATE_SERV.Text
        Dim DateS As String = dateTh.ToString("yyyyMMdd")
        DateS = (CDbl(DateS.ToString().Substring(0, 4)) - 543) & DateS.ToString().Substring(4, 4)
        sLABRESULT_COVER = "1"
        Dim f As frmLabSearch = New frmLabSearch
        f.ShowDialog()
        ' Any value other than "1", for example after the dialog is closed without choosing, skips
        ' straight to the reset.
        If sLABRESULT = "1" Then
            If gICD2 <> "" Then

                ' Each comma-separated piece is handled as one lab code, in order.
                Dim strs() As String = gICD2.Split(",")
                For Each s As String In strs
                    ' sLABRESULT_CODE tells frmLabGroupResult which code to collect a result for.
                    ' The insert below reads its answer from sLABRESULT_DATA.
                    sLABRESULT_CODE = s
                    Dim fr As New frmLabGroupResult()
                    fr.ShowDialog()
                    ' Only active catalogue rows (STATUS '1') are used. A code without one inserts
                    ' nothing, and the tmp values keep their previous contents.
                    Dim dsLabprice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & SqlText(s) & "' AND STATUS = '1' ")
                    If dsLabprice.Tables(0).Rows.Count > 0 Then
                        lblLABUNIT.Text = dsLabprice.Tables(0).Rows(0)("UNIT").ToString()
                        tmpLABCOST = dsLabprice.Tables(0).Rows(0)("LABCOST").ToString()
                        tmpResultType = dsLabprice.Tables(0).Rows(0)("RESULT_TYPE").ToString()
                        tmpLABFU = dsLabprice.Tables(0).Rows(0)("LABFU_CODE").ToString()
                        tmpLABTYPE = dsLabprice.Tables(0).Rows(0)("LABTYPE").ToString()
                        If tmpLABTYPE = "1" Then
                            ' Database time is expected as 14 digits. The first four are lowered
                            ' by 543 and the remaining ten (MMddHHmmss) are kept.
                            Dim D_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
                            Dim SEQ As String = ""
                            ' SEQ is the 5-character vHcode followed by a 7-digit counter. The
                            ' counter is one above the highest 12-character SEQ in m_labfu with
                            ' that prefix, or 0000001 when there is none.
                            Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_labfu", " WHERE SUBSTR(SEQ,1,5) = '" & vHcode & "' ")
                            If dss.Tables(0).Rows.Count = 0 Then
                                SEQ = vHcode & "0000001"
                            Else
                                Dim dsc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_labfu", " WHERE SUBSTR(SEQ,1,5) = '" & vHcode & "' AND LENGTH(SEQ) = 12 GROUP BY SEQ ORDER BY SEQ+0 DESC LIMIT 1")
                                If dsc.Tables(0).Rows.Count = 0 Then
                                    SEQ = vHcode & "0000001"
                                Else
                                    ' For example, with vHcode "12345" and highest SEQ
                                    ' 123450000041, Substring(5) is "0000041". Adding one gives
                                    ' 42, formatted as "0000042", so SEQ becomes "123450000042".
                                    SEQ = CLng(dsc.Tables(0).Rows(0)("SEQ").ToString().Substring(5)) + 1
                                    SEQ = vHcode & CLng(SEQ).ToString("0000000")
                                End If
                            End If


                            ' Inserts with HOSPCODE set to the chosen place. SEQ, LAB_ORDER,
                            ' LAB_PROFILE and PROVIDER are empty, amounts are zero, CHARGEITEM is
                            ' "07" and STATUS_AF is "2".
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & SqlText(txtVACCINEPLACE.Text) & "','" & SqlText(txtPID.Text) & "','','" & DateS & "','" & SqlText(tmpLABTYPE) & "','" & SqlText(sLABRESULT_DATA) & "','" & D_UPDATE & "','" & vUSERID & "','" & SqlText(s) & "','0.00','0.00','0.00','07','2','','',''")


                        End If
                    End If
                    ' The list is reloaded after each code, so each insert shows up as it happens.
                    Showdata()
                Next
            End If
        End If
        sLABRESULT = ""
        gICD2 = ""
        sLABRESULT_COVER = ""
    End Sub

    ''' <summary>
    ''' Binds cboLabResult to the coded results for the code in txtLABCODE, showing LAB_DESC and
    ''' storing LAB_VALUE, and selects the first entry. With no rows the combo keeps its previous
    ''' binding and selection.
    ''' </summary>
    Private Sub LabResult()
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(txtLABCODE.Text) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = ds.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills the ListView11 popup from l_labprice rows in the column order set in
    ''' frmLabCoverage_Load, with "-" for null values. Rows with STATUS "0" are tinted pink,
    ''' overriding the even-row tint.
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim DATA1 As String() = Nothing
        ' The wait cursor covers the fill and is reset after a normal finish.
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView11.Items.Clear()
            ListView11.BeginUpdate()

            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(r)
                    Dim TestResult As String = ""
                    Dim lvi As ListViewItem
                    If Not IsDBNull(.Item("LAB_CODE")) Then
                        lvi = ListView11.Items.Add(.Item("LAB_CODE"))
                    Else
                        lvi = ListView11.Items.Add("-")
                    End If

                    If Not IsDBNull(.Item("LAB_DESC")) Then
                        lvi.SubItems.Add(.Item("LAB_DESC") & " (" & .Item("LAB_DESC_ENG") & ")")
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("LABPRICE")) Then
                        lvi.SubItems.Add(.Item("LABPRICE"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("LABCOST")) Then
                        lvi.SubItems.Add(.Item("LABCOST"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("UNIT")) Then
                        lvi.SubItems.Add(.Item("UNIT"))
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("RESULT_TYPE")) Then
                        lvi.SubItems.Add(.Item("RESULT_TYPE"))
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("LABFU_CODE")) Then
                        lvi.SubItems.Add(.Item("LABFU_CODE"))
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.Ivory

                    End If
                    If .Item("STATUS") = "0" Then
                        lvi.BackColor = Color.LightPink
                    End If
                End With
            Next
            ListView11.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the entry fields, updating the picked record when tmpUpdate is True and otherwise
    ''' inserting a new m_lab row. The checks run in this order: tmpLABPLACE, a place other than
    ''' vHcode, a date, a place, a lab code, then a LABTYPE other than "2". Afterwards the entry
    ''' fields are cleared and the list reloaded.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim DateConvert As String
        Dim D_UPDATE As String
        ' tmpLABPLACE is set only by ListViewAction, so this check passes only after a row with a
        ' HOSPCODE has been picked. Failing it also clears the entry fields and tmpUpdate.
        If tmpLABPLACE = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้เนื่องจากให้บริการเอง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Text = ""
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
            txtLABCODE.Text = ""
            txtLAB.Text = ""
            txtLABRESULT.Text = ""
            tmpUpdate = False
            Exit Sub
        End If


        ' A place equal to the local unit vHcode is refused here; only outside places are saved.
        If txtVACCINEPLACE.Text.Replace("_", "") = vHcode Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากให้บริการเอง กรุณาไปบันทึกในหน้าบริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดสถานที่ตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If
        If txtLABCODE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนด LAB ที่ตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If
        ' Refreshes the catalogue values for the typed code. If there is no active row, the tmp
        ' values from the last pick stay.
        Dim dsLabprice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & SqlText(txtLABCODE.Text) & "' AND STATUS = '1' ")
        If dsLabprice.Tables(0).Rows.Count > 0 Then
            lblLABUNIT.Text = dsLabprice.Tables(0).Rows(0)("UNIT").ToString()
            tmpLABCOST = dsLabprice.Tables(0).Rows(0)("LABCOST").ToString()
            tmpResultType = dsLabprice.Tables(0).Rows(0)("RESULT_TYPE").ToString()
            tmpLABFU = dsLabprice.Tables(0).Rows(0)("LABFU_CODE").ToString()
            tmpLABTYPE = dsLabprice.Tables(0).Rows(0)("LABTYPE").ToString()
        End If
        If tmpLABTYPE = "2" Then
            MessageBox.Show("การบันทึกความครอบคลุมต้องเป็น LAB ITEM เท่านั้น!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' This local shadows the shared sLABRESULT used by cmdLabSearch, so saving leaves that
        ' flag untouched.
        Dim sLABRESULT As String = ""
        ' When CheckLAB returns False, the free text is taken; when it returns True, the combo's
        ' SelectedValue is taken, and an empty value is stored as empty.
        If CheckLAB(txtLABCODE.Text) = False Then
            sLABRESULT = txtLABRESULT.Text
        Else
            If cboLabResult.SelectedValue = "" Then
                sLABRESULT = ""
            Else
                sLABRESULT = cboLabResult.SelectedValue
            End If
        End If
        ' D_UPDATE first holds the service date in yyyyMMdd form with the year lowered by 543, so
        ' "25670115" becomes "20240115" and is stored as DATE_SERV. DateConvert holds the update
        ' timestamp.
        Dim dateTh As DateTime = txtDATE_SERV.Text
        D_UPDATE = dateTh.ToString("yyyyMMdd")
        D_UPDATE = (CDbl(D_UPDATE.ToString().Substring(0, 4)) - 543) & D_UPDATE.ToString().Substring(4, 4)
        ' Database time is expected as 14 digits, with the year lowered by 543 as in cmdLabSearch.
        DateConvert = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        If tmpUpdate = False Then

            Dim SEQ As String = ""
            ' New rows get an empty SEQ and the same fixed values as the insert in cmdLabSearch.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & SqlText(txtVACCINEPLACE.Text) & "','" & SqlText(txtPID.Text) & "','','" & D_UPDATE & "','" & SqlText(tmpLABTYPE) & "','" & SqlText(sLABRESULT) & "','" & DateConvert & "','" & vUSERID & "','" & SqlText(txtLABCODE.Text) & "','0.00','0.00','0.00','07','2','','',''")


        Else
            ' Changes only the code, result, timestamp and STATUS_AF of the picked ROWID. The date
            ' and place of an existing record are not updated here.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " LAB_CODE = '" & SqlText(txtLABCODE.Text) & "',LABRESULT = '" & SqlText(sLABRESULT) & "',D_UPDATE = '" & DateConvert & "', STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        End If

        txtDATE_SERV.Text = ""
        txtVACCINEPLACE.Text = ""
        lblVACCINEPLACE.Text = ""
        txtLABCODE.Text = ""
        txtLAB.Text = ""
        ' Back to insert mode for the next save.
        tmpUpdate = False

        Showdata()

    End Sub


    ''' <summary>
    ''' Enter on a typed code opens the popup with active codes starting with that text; Enter on an
    ''' empty box moves to txtLAB. Down moves focus into the popup and selects its first row. On an
    ''' empty list that throws, and the empty Catch swallows it.
    ''' </summary>
    Private Sub txtLABCODE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtLABCODE.Text.Length > 0 Then
                    Me.ListView11.Visible = True
                    ' A prefix match: the typed text followed by the LIKE wildcard.
                    Dim dsLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & SqlText(txtLABCODE.Text) & "%' AND STATUS = '1' ORDER BY LAB_CODE")

                    If dsLab.Tables(0).Rows.Count > 0 Then
                        DisplayDataLAB(dsLab)
                    Else
                        ListView11.Items.Clear()
                    End If
                Else
                    txtLAB.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView11.Focus()
                ListView11.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Live prefix search while typing, starting once the code has at least two characters. Shorter
    ''' text leaves the popup as it is.
    ''' </summary>
    Private Sub txtLABCODE_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyUp
        If txtLABCODE.Text.Length > 1 Then
            Me.ListView11.Visible = True
            Dim dsLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & SqlText(txtLABCODE.Text) & "%' AND STATUS = '1' ORDER BY LAB_CODE")

            If dsLab.Tables(0).Rows.Count > 0 Then
                DisplayDataLAB(dsLab)
            Else
                ListView11.Items.Clear()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter lists active codes whose LAB_DESC or LAB_DESC_ENG starts with the text, so an empty
    ''' box matches every active code with a description. Down enters the popup as in
    ''' txtLABCODE_KeyDown.
    ''' </summary>
    Private Sub txtLAB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLAB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Me.ListView11.Visible = True
                Dim dsLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE (LAB_DESC LIKE '" & SqlText(txtLAB.Text) & "%' or LAB_DESC_ENG LIKE '" & SqlText(txtLAB.Text) & "%' ) AND STATUS = '1' ORDER BY LAB_CODE")

                If dsLab.Tables(0).Rows.Count > 0 Then
                    DisplayDataLAB(dsLab)
                Else
                    ListView11.Items.Clear()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView11.Focus()
                ListView11.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected popup row into the code, description, unit label, tmpResultType and
    ''' tmpLABFU. It then switches the result input: type "1" shows and fills cboLabResult, "2"
    ''' hides it and empties the text, and anything else hides it and keeps the text. With nothing
    ''' selected, only the switch runs, using the old type.
    ''' </summary>
    Private Sub Listview11Action()
        For intCounterListView11 As Integer = 0 To ListView11.SelectedItems.Count() - 1
            Dim itmListView11 As ListViewItem = ListView11.SelectedItems(intCounterListView11)

            txtLABCODE.Text = itmListView11.SubItems.Item(0).Text
            txtLAB.Text = itmListView11.SubItems.Item(1).Text
            lblLABUNIT.Text = itmListView11.SubItems.Item(4).Text
            tmpResultType = itmListView11.SubItems.Item(5).Text
            tmpLABFU = itmListView11.SubItems.Item(6).Text
        Next

        If tmpResultType = "1" Then
            cboLabResult.Visible = True
            Call LabResult()
        Else
            cboLabResult.Visible = False
            If tmpResultType = "2" Then
                txtLABRESULT.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click picks the row and closes the popup.
    ''' </summary>
    Private Sub Listview11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView11.Click
        Listview11Action()
        Me.ListView11.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on every selection change, including deselection, so arrow keys fill the fields live
    ''' while the popup stays open.
    ''' </summary>
    Private Sub Listview11_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView11.ItemSelectionChanged
        Listview11Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted row and closes the popup.
    ''' </summary>
    Private Sub Listview11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView11.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview11Action()
                Me.ListView11.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the picked ListView1 record for editing. ROWID, SEQ and raw DATE_SERV come from hidden
    ''' columns 0, 9 and 1, and the record is then re-read from m_lab by ROWID. A found record sets
    ''' tmpLABPLACE and tmpUpdate. Save and delete are enabled when a ROWID is present, and save is
    ''' disabled otherwise.
    ''' </summary>
    Private Sub ListViewAction()
        For intCounterListView As Integer = 0 To ListView1.SelectedItems.Count() - 1
            Dim itmListView As ListViewItem = ListView1.SelectedItems(intCounterListView)

            tmpROWID = itmListView.SubItems.Item(0).Text
            tmpSEQ = itmListView.SubItems.Item(9).Text
            tmpDATE_SERV = itmListView.SubItems.Item(1).Text

        Next

        ' When nothing is selected, tmpROWID keeps the previous pick, so clicking empty space
        ' reloads the last record.
        If tmpROWID <> "" Then


            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_lab", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then

                If ds.Tables(0).Rows(0)("DATE_SERV") <> "" Then
                    ' The year text plus 543 is added as a number before parsing. For example,
                    ' "20240115" gives "25670115", shown as 15/01/2567 in the form txtDATE_SERV
                    ' uses.
                    txtDATE_SERV.Text = DateTime.ParseExact((ds.Tables(0).Rows(0)("DATE_SERV").Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_SERV").Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_SERV.Text = ""
                End If


                If Not IsDBNull(ds.Tables(0).Rows(0)("LAB_CODE")) Then
                    txtLABCODE.Text = ds.Tables(0).Rows(0)("LAB_CODE")
                    txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(ds.Tables(0).Rows(0)("LAB_CODE"))
                    tmpLABFU = ClsBusiness.Lc_Business.SELECT_NAME_LABFU(ds.Tables(0).Rows(0)("LAB_CODE"))
                    ' LabResult binds the combo before the stored result is assigned to its
                    ' SelectedValue below.
                    Call LabResult()
                End If
                ' When CheckLAB returns True, the result is coded (type "1") and picked in the
                ' combo. When CheckLAB2 returns True, it is free text (type "2") and an empty
                ' result stays empty. Otherwise it is type "0", and an empty result shows as
                ' "0.00".
                If Not IsDBNull(ds.Tables(0).Rows(0)("LABRESULT")) Then
                    If CheckLAB(txtLABCODE.Text) = True Then
                        tmpResultType = "1"
                        cboLabResult.Visible = True
                        cboLabResult.SelectedValue = ds.Tables(0).Rows(0)("LABRESULT")
                    ElseIf CheckLAB2(txtLABCODE.Text) = True Then
                        tmpResultType = "2"
                        cboLabResult.Visible = False
                        If ds.Tables(0).Rows(0)("LABRESULT") = "" Then
                            txtLABRESULT.Text = ""
                        Else
                            txtLABRESULT.Text = ds.Tables(0).Rows(0)("LABRESULT")
                        End If
                    Else
                        tmpResultType = "0"
                        cboLabResult.Visible = False
                        If ds.Tables(0).Rows(0)("LABRESULT") = "" Then
                            txtLABRESULT.Text = "0.00"
                        Else
                            txtLABRESULT.Text = ds.Tables(0).Rows(0)("LABRESULT")
                        End If
                    End If
                Else
                    ' A null result follows the same split, with an empty box or "0.00" as the
                    ' starting text.
                    If CheckLAB(txtLABCODE.Text) = True Then
                        tmpResultType = "1"
                        cboLabResult.Visible = True
                    ElseIf CheckLAB2(txtLABCODE.Text) = True Then
                        tmpResultType = "2"
                        cboLabResult.Visible = False
                        txtLABRESULT.Text = ""
                    Else
                        tmpResultType = "0"
                        cboLabResult.Visible = False
                        txtLABRESULT.Text = "0.00"

                    End If
                End If
                ' tmpLABPLACE mirrors HOSPCODE and is empty when HOSPCODE is null; cmdSave and
                ' cmdDel stop while it is empty.
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOSPCODE")) Then
                    txtVACCINEPLACE.Text = ds.Tables(0).Rows(0)("HOSPCODE")
                    lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
                    tmpLABPLACE = ds.Tables(0).Rows(0)("HOSPCODE")
                Else
                    txtVACCINEPLACE.Text = ""
                    lblVACCINEPLACE.Text = ""
                    tmpLABPLACE = ""
                End If
                lblLABUNIT.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(ds.Tables(0).Rows(0)("LAB_CODE"))
                ' From here on, cmdSave updates this ROWID instead of inserting.
                tmpUpdate = True
            End If

            cmdSave.Enabled = True
            cmdDel.Enabled = True

        Else
            cmdSave.Enabled = False
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListViewAction()
    End Sub


    ''' <summary>
    ''' Marks the picked record deleted after a Yes answer. STATUS_AF becomes "8", with a new
    ''' D_UPDATE and USER_REC, on the m_lab row by ROWID and on m_labfu rows matching the lab code,
    ''' PID and service date. The person and list queries exclude STATUS_AF "8". Like cmdSave, it
    ''' stops when tmpLABPLACE is empty.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim DateConvert As String
        Dim D_UPDATE As String
        If tmpLABPLACE = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้เนื่องจากให้บริการเอง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Text = ""
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
            txtLABCODE.Text = ""
            txtLAB.Text = ""
            txtLABRESULT.Text = ""
            tmpUpdate = False
            Exit Sub
        End If


        ' vResult is True when the user answers No, which cancels the delete.
        Dim vResult As Boolean = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No
        If vResult = True Then

            Exit Sub
        Else
            Dim dateTh As DateTime = txtDATE_SERV.Text
            D_UPDATE = dateTh.ToString("yyyyMMdd")
            ' The entered service date, in the same year-lowered yyyyMMdd form that inserts store,
            ' is used below to match m_labfu rows by DATE_SERV.
            D_UPDATE = (CDbl(D_UPDATE.ToString().Substring(0, 4)) - 543) & D_UPDATE.ToString().Substring(4, 4)
            DateConvert = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & DateConvert & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
            ' m_labfu rows are matched by value rather than by key, so every live row with the
            ' same code, PID and date is marked.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " STATUS_AF = '8', D_UPDATE = '" & DateConvert & "',USER_REC = '" & vUSERID & "' ", " LABTEST = '" & SqlText(txtLABCODE.Text) & "' AND PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & D_UPDATE & "'")

            txtDATE_SERV.Text = ""
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
            txtLABCODE.Text = ""
            txtLAB.Text = ""
            txtLABRESULT.Text = ""

            tmpUpdate = False
            cmdDel.Enabled = False
            ' Reloading drops the deleted row from the list.
            Showdata()
        End If

    End Sub

    ''' <summary>
    ''' Checks the place code on Enter with CheckHOSP. A bad non-empty code is tinted pink and
    ''' selected for retyping. Otherwise the box returns to its yellow colour and the hospital name
    ''' is looked up.
    ''' </summary>
    Private Sub txtVACCINEPLACE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVACCINEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINEPLACE.BackColor = Color.LightPink
                    txtVACCINEPLACE.Select()
                    txtVACCINEPLACE.SelectAll()
                    Exit Sub
                Else
                    txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
                End If

            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same check when focus leaves the box. A bad code takes focus back so the place can't be
    ''' skipped.
    ''' </summary>
    Private Sub txtVACCINEPLACE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVACCINEPLACE.Leave
        If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.BackColor = Color.LightPink
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
            Exit Sub
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        End If

    End Sub

    ''' <summary>
    ''' Needs a loaded CID. It passes the person to frmLAB_Other through vCID and sPID, clears both
    ''' after the dialog closes, and reloads the list.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        If txtCID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            vCID = txtCID.Text
            sPID = txtPID.Text
            Dim frm As New frmLAB_Other
            frm.ShowDialog()
            vCID = ""
            sPID = ""
            Showdata()
        End If
    End Sub

    ''' <summary>
    ''' Escapes text for a quoted SQL literal by doubling backslashes first and then single quotes.
    ''' For example, O'Neil\1 becomes O''Neil\\1.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function
End Class
