' A Windows form that finds one person in m_person by PID, HN, CID or name, then shows their
' details, photo and age, and lists their dated examination results from n_breast. Each lookup
' that matches exactly one person puts the stored CID into tmpCID and calls SearchData. SearchData
' fills the fields and then calls ShowData, which calls DisplayData to fill ListView1. Adding a
' result inserts a row. Selecting a list row fills tmpRowID and tmpDATE_SERV, which save and
' delete then use to update that row; delete only sets STATUS_AF to '8', and every query here
' leaves those rows out. Stored BIRTH and n_breast dates carry a year 543 lower than the year
' shown, so reading adds 543 and saving subtracts it.
Imports System.Data
Imports System.Data.Odbc
Imports System.IO
Imports System.IO.Path
Imports System.IO.Stream
Imports System.Security.Cryptography
Imports ThaiIDCard
Imports GemCard
Imports System.Data.OleDb
Imports System.Globalization
Public Class frmSelfBreastCA
    ''' <summary>
    ''' Holds the CID value as stored in m_person until SearchData runs; after that it holds the
    ''' decoded CID shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' ROWID of the n_breast row last picked in ListView1; cmdSave_Click and cmdDel_Click update
    ''' the row with this key.
    ''' </summary>
    Dim tmpRowID As String = ""
    ''' <summary>
    ''' Raw stored DATE_SERV of the picked row (year not shifted), which cmdSave_Click compares
    ''' against the new date to decide whether a duplicate check is needed.
    ''' </summary>
    Dim tmpDATE_SERV As String = ""
    ''' <summary>
    ''' Set once Enter is pressed in txtCID, so that txtCID_Leave skips its own lookup and does not
    ''' search a second time.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code of the loaded person, which ShowImage uses to pick the default picture.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Years, months and days from the age split in SearchData, stored as text.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes first and then
    ''' single quotes. For example, a'b becomes a''b and a\b becomes a\\b. Nothing is returned
    ''' unchanged, so a caller that concatenates the result gets an empty piece of text.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' F12 resets the form: it clears the person fields, the result entry and the list, then puts
    ''' focus on the search field chosen by the global vPSEARCH.
    ''' </summary>
    Private Sub frmSelfBreastCA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Call ClearData()
                Call ClearData2()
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
    ''' <summary>
    ''' Buttons stay disabled until SearchData loads a person, and only cmdAdd is enabled at that
    ''' point. Save and delete are enabled only once a list row is picked.
    ''' </summary>
    Private Sub frmSelfBreastCA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' Column order is fixed because DisplayData adds subitems in this order and
        ' ListView1Action reads them by index: 0 ROWID, 1 raw DATE_SERV, 2 shown date, 3 result
        ' label, 4 raw RESULT, 5 update time. Zero-width columns keep the raw values hidden but
        ' still readable.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' vPSEARCH "1" to "4" selects which search box gets focus first; any other value leaves
        ' focus where the designer put it.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' The first 14 characters of the server time are parsed as yyyyMMddHHmmss in the current
        ' culture and shown as a date only. The year is not shifted here, unlike when n_breast
        ' dates are read or written.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")


    End Sub
    ''' <summary>
    ''' Enter with a PID looks up the person, skipping rows with STATUS_AF '8'. Exactly one match
    ''' loads the person, more than one is reported as an error, and none clears the fields. An
    ''' empty box moves focus to txtHN, so the search fields chain PID, HN, CID, then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim ds As New DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' m_person.PID is compared as text, and the value is escaped before being
                    ' joined into the WHERE clause.
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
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
    ''' Works like the PID search but matches on HN; an empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim ds As New DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then

                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & EscapeSql(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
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
    ''' Underscores and spaces are stripped first, so a mask left empty counts as blank and passes
    ''' focus to txtName. The typed CID goes through Encode before the comparison because m_person
    ''' stores CID in encoded form. When there is no match, the user may open frmPersonAdd; any
    ''' exception here is swallowed without a message.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim ds As New DataSet
                tmpEnter = True
                ' Both characters are removed so that a partly typed masked value such as "1
                ' 2345_____" compares as "12345".
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSql(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        ' On Yes the person fields are cleared and tmpAdd is set before the
                        ' add-person form opens modally; this form does not reload the person
                        ' afterwards.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & ControlChars.CrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                            Dim tPID As String = ""
                            tPID = txtCID.Text
                            Call ClearData()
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
    ''' Runs the same CID lookup as the Enter handler, but only while tmpEnter is still False, so
    ''' that one search is not followed by a second one when focus leaves the box.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            Dim ds As New DataSet
            If tmpEnter = False Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSql(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        Dim tPID As String = ""
                        tPID = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A name search runs only when the PID and CID boxes are empty and the global SearchForm is
    ''' empty. The typed name goes to the shared vName, frmNameSearch opens modally, and the pPID it
    ''' leaves behind is looked up like a PID search. An empty pPID after the dialog means nothing
    ''' was chosen, and the handler does nothing more.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        ' vName is cleared straight after the dialog closes so that a later search
                        ' does not reuse it.
                        vName = ""
                        If pPID <> "" Then
                            Dim ds As New DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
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
    ''' Like the first-name search, but it passes both vLname and the current first name to
    ''' frmNameSearch. It clears pPID after a successful load so that the next search starts fresh.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As New DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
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
    ''' Loads the person whose stored CID is in tmpCID, then fills the identity fields, age, photo
    ''' and result list. It sets the shared pPID and hHID that other forms read, and ends with
    ''' today's server date in txtDATE_SERV and focus on it so a result can be entered. If no row
    ''' matches, the form is left cleared.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Call ClearData2()
        Dim ds As New DataSet
        Dim fullname As String = ""

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSql(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
                pPID = txtPID.Text
                hHID = ds.Tables(0).Rows(0).Item("HID").ToString
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                    txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
                Else
                    txtHN.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                    ' The stored CID is decoded for display, and tmpCID is replaced with that
                    ' decoded value, so from here on it no longer matches the stored form used in
                    ' the query above.
                    txtCID.Text = Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                    tmpCID = txtCID.Text

                Else
                    txtCID.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                    fullname = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                    ' PRENAME holds a code that SELECT_NAME_PRENAME turns into text; the result is
                    ' placed in front of the decoded first name in txtName.
                    fullname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(fullname)
                Else
                    fullname = Nothing
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                    txtName.Text = fullname & Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
                Else
                    txtName.Text = ""
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                    txtLName.Text = Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
                Else
                    txtLName.Text = ""
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                    tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString

                    ' txtSex gets a label only for codes "1" and "2". cmdAdd_Click and
                    ' cmdSave_Click allow saving only when the label is the one set for "2".
                    If tmpSex = "1" Then
                        txtSex.Text = "ชาย"
                    ElseIf tmpSex = "2" Then
                        txtSex.Text = "หญิง"
                    End If
                Else : txtSex.Text = ""
                End If

                ' BIRTH is read as yyyyMMdd, and 543 is added to its year before parsing. For
                ' example, "19900315" becomes "25330315".
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                    Dim tBirthDay As String = ""
                    Dim tDate As Date
                    tBirthDay = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                    tDate = DateTime.ParseExact(tBirthDay, "yyyyMMdd", CultureInfo.CurrentCulture)
                    If CheckDate(tDate.ToString("dd/MM/yyyy")) = True Then
                        txtBIRTH.Text = DateTime.ParseExact(tBirthDay, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                        Dim bd As Date = DateTime.ParseExact(tBirthDay, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim YearAge As Integer = 0
                        Dim MonthAge As Integer = 0
                        Dim DayAge As Integer = 0
                        Dim strAge As String = Nothing
                        ' The elapsed time since birth is turned into a Date counted from 1
                        ' January of year 1, and one is taken off its year, month and day. For
                        ' example, 400 days lands on 5 February of year 2, which gives 1 year, 1
                        ' month and 4 days. The month lengths used are those of that early
                        ' calendar.
                        If bd < Date.Now Then
                            Dim Sage As TimeSpan = Date.Now - bd
                            Dim oAge As New Date(Sage.Ticks)

                            YearAge = oAge.Year - 1
                            MonthAge = oAge.Month - 1
                            DayAge = oAge.Day - 1
                            txtAGE.Text = YearAge.ToString & " ปี " & MonthAge.ToString & " เดือน " & DayAge.ToString & " วัน "
                            tmpAge = YearAge.ToString
                            tmpAgeM = MonthAge.ToString
                            tmpAgeD = DayAge.ToString


                        Else
                            txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtBIRTH.Text = Nothing

                End If


                ' When vImage is "0", picture files in the PicPer folder are tried in this order:
                ' PID.png, PID.jpg, CID.png, CID.jpg. If none exists, man.png is used for SEX "1"
                ' and woman.png otherwise. Any other vImage value loads the picture from the
                ' database through ShowImage.
                If vImage = "0" Then
                    If IO.File.Exists(PicPer + txtPID.Text + ".png") = True Then
                        PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".png")
                    Else
                        If IO.File.Exists(PicPer + txtPID.Text + ".jpg") = True Then
                            PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".jpg")
                        Else
                            If IO.File.Exists(PicPer + txtCID.Text + ".png") = True Then
                                PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".png")
                            Else
                                If IO.File.Exists(PicPer + txtCID.Text.Replace(" ", "") + ".jpg") = True Then
                                    PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".jpg")
                                Else
                                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                                        PictureBox1.Image = Image.FromFile(PicPer + "man.png")
                                    Else
                                        PictureBox1.Image = Image.FromFile(PicPer + "woman.png")
                                    End If
                                End If
                            End If
                        End If

                    End If

                Else
                    ShowImage()
                End If
                cmdAdd.Enabled = True
                Call ShowData()
                ' The date box is reset to the server date, because the person load above does not
                ' touch it and a new result should default to today.
                txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                txtDATE_SERV.Select()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Reads the IMG byte array for the displayed CID from m_image_person and decodes it into a
    ''' picture. If the bytes cannot be decoded, the error is swallowed and the picture stays as it
    ''' was. If there is no row, the default picture for tmpSex is used.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSql(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim bImg() As Byte = CType(ds.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim oStream As New IO.MemoryStream(bImg)
                Dim myImage As Image = Image.FromStream(oStream)
                PictureBox1.Image = myImage
                oStream.Close()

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
    ''' Clears only the person identity fields; the result entry is handled by ClearData2 and the
    ''' list by the callers.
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
    ''' Resets the result entry, both the text code and the two option buttons that mirror it.
    ''' </summary>
    Private Sub ClearData2()
        txtRESULT.Text = ""
        optResult1.Checked = False
        optResult2.Checked = False

    End Sub
    ''' <summary>
    ''' Loads the person's n_breast rows that are not marked '8', newest DATE_SERV first, and shows
    ''' the count in Label2. Either way, only cmdAdd is left enabled, because no row is selected
    ''' after a reload.
    ''' </summary>
    Private Sub ShowData()
        Dim Ds As New DataSet
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_breast", " WHERE PID = '" & EscapeSql(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If Ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(Ds)
            Label2.Text = "จำนวน " & Ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        Else
            Label2.Text = "จำนวน 0 รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the rows, adding subitems in the column order set in the Load
    ''' handler. Dates get 543 added to their year for display. Rows alternate a MintCream
    ''' background, and rows whose STATUS_AF is "0" are shown in orange instead. Any exception is
    ''' reported under the caption "Error002".
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrData As String() = Nothing
        Dim DateText As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim LC As ListViewItem
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    LC = ListView1.Items.Add(ds.Tables(0).Rows(i).Item("ROWID"))
                    If .Item("DATE_SERV") <> "" Then
                        LC.SubItems.Add(ds.Tables(0).Rows(i).Item("DATE_SERV"))
                        ' Raw DATE_SERV "20240115" is shown as the date parsed from "25670115", in
                        ' "d MMM yyyy" form under the current culture.
                        LC.SubItems.Add(DateTime.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    Else
                        LC = ListView1.Items.Add("")
                        LC.SubItems.Add("")

                    End If

                    If Not IsDBNull(.Item("RESULT")) Then
                        ' RESULT "1" and "2" get display labels, and the raw code also goes into
                        ' the hidden column 4, which ListView1Action reads back.
                        Select Case .Item("RESULT")
                            Case "1"
                                LC.SubItems.Add("ปกติ")
                            Case "2"
                                LC.SubItems.Add("ผิดปกติ")
                        End Select
                        LC.SubItems.Add(ds.Tables(0).Rows(i).Item("RESULT"))
                    Else
                        LC.SubItems.Add("")
                        LC.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        If .Item("D_UPDATE") <> "" Then
                            ' Only the date part of D_UPDATE is checked first. If it is valid, the
                            ' full 14 characters are parsed as yyyyMMddHHmmss with the same
                            ' 543-year shift, so the time is shown too.
                            If CheckDate(DateTime.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                                LC.SubItems.Add("")
                            Else
                                LC.SubItems.Add(DateTime.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                            End If
                        Else : LC.SubItems.Add("")
                        End If
                    Else
                        LC.SubItems.Add("")

                    End If
                    ' The orange check comes after the stripe colour, so it wins on even rows.
                    If (LC.Index Mod 2) = 0 Then
                        LC.BackColor = Color.MintCream
                    End If
                    If .Item("STATUS_AF") = "0" Then
                        LC.BackColor = Color.Orange
                    End If
                End With
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Inserts a new result after several checks: the person must pass CheckPERSON, the sex label
    ''' must be the one for "2", and both a date and a result code must be present. The typed date
    ''' is shifted back 543 years before storing. Only one live row per PID and date is allowed.
    ''' After a save, the entry is cleared and the list reloaded.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim tDATE_SERV As String = ""
        Dim tRESULT As String = ""
        Dim tD_UPDATE As String = ""

        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If txtSex.Text <> "หญิง" Then
                MessageBox.Show("ไม่ใช่เพศหญิงไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Select()
                Exit Sub
            End If
            If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("บันทึกวันที่สำรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Select()
                Exit Sub
            End If
            If txtRESULT.Text = "" Then
                MessageBox.Show("บันทึกผลการตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
                Exit Sub
            End If
            Dim d As Date
            ' CDate reads the dd/MM/yyyy text in the current culture. The year is then lowered by
            ' 543; for example, "15/01/2567" becomes "25670115" and then "20240115".
            d = CDate(txtDATE_SERV.Text)
            tDATE_SERV = d.ToString("yyyyMMdd")
            tDATE_SERV = CDbl(tDATE_SERV.ToString.Substring(0, 4)) - 543 & tDATE_SERV.ToString.Substring(4, 4)

            tRESULT = txtRESULT.Text
            ' D_UPDATE is the first 14 characters of the server time with 543 taken from the year;
            ' for example, "25670115093000" becomes "20240115093000".
            tD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            Dim ds As New DataSet

            ' The duplicate check leaves out rows marked '8', so a date whose earlier row was
            ' deleted can be entered again.
            ds = ClsBusiness.Lc_Business.SELECT_DATA("n_breast", "WHERE PID = '" & EscapeSql(txtPID.Text) & "' AND DATE_SERV = '" & tDATE_SERV & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' New rows are written with STATUS_AF '1' and carry the global vHcode and vUSERID.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_breast (HOSPCODE,PID,DATE_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & EscapeSql(txtPID.Text) & "','" & tDATE_SERV & "','" & tRESULT & "','" & tD_UPDATE & "','" & vUSERID & "','1'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmdSave.Enabled = False
                cmdDel.Enabled = False
                cmdAdd.Enabled = True
                Call ClearData2()
                Call ShowData()

            End If

        End If

    End Sub
    ''' <summary>
    ''' On Enter, a non-blank date must pass CheckDate. It is then moved back 543 years and must not
    ''' be later than today according to CheckDateToday. Either failure clears the box, colours it
    ''' LightPink and keeps focus there. A blank or valid date moves on to txtRESULT.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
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
                        Dim tDate As Date
                        Dim y As Date
                        tDate = CDate(txtDATE_SERV.Text)
                        y = tDate.AddYears(-543)
                        If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If
                txtRESULT.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs the same two date checks when focus leaves the box, but does not force focus back, so
    ''' the user can still move on with an empty, pink box.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                Dim tDate As Date
                Dim y As Date
                tDate = CDate(txtDATE_SERV.Text)
                y = tDate.AddYears(-543)
                If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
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
    ''' Shows the picker; its value handlers below copy the chosen date into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Leaving the picker commits its date as dd/MM/yyyy and moves on to the result entry, just as
    ''' a valid typed date does.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtRESULT.Select()

    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Only codes "1" and "2" are accepted. A valid code ticks the matching option button and moves
    ''' focus to cmdAdd; anything else shows an error and keeps focus here.
    ''' </summary>
    Private Sub txtRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRESULT.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Select Case txtRESULT.Text
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
                cmdAdd.Focus()
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        Else

        End If

    End Sub
    ''' <summary>
    ''' A box that is blank after removing underscores may be left as it is; a non-blank value must
    ''' be "1" or "2", as in the Enter handler.
    ''' </summary>
    Private Sub txtRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRESULT.Leave
        If txtRESULT.Text.Replace("_", "") <> "" Then
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Select Case txtRESULT.Text
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        Else

        End If

    End Sub

    ''' <summary>
    ''' The option buttons write their code back into txtRESULT, keeping the text box and the
    ''' buttons in step both ways.
    ''' </summary>
    Private Sub optResult1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optResult1.Click
        If optResult1.Checked = True Then
            txtRESULT.Text = "1"
        End If

    End Sub
    Private Sub optResult2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optResult2.Click
        If optResult2.Checked = True Then
            txtRESULT.Text = "2"
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' Copies the selected row into the entry fields, reading the hidden columns by index: 0 for
    ''' ROWID, 1 for raw DATE_SERV and 4 for raw RESULT. The date gets 543 added for display, while
    ''' the raw value stays in tmpDATE_SERV. Any code other than "1" ticks optResult2. Save and
    ''' delete are then enabled for this row.
    ''' </summary>
    Private Sub ListView1Action()
        For i = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                txtDATE_SERV.Text = DateTime.ParseExact(CDbl(.SubItems(1).Text.Substring(0, 4)) + 543 & .SubItems(1).Text.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                tmpRowID = .SubItems(0).Text
                txtRESULT.Text = .SubItems(4).Text
                tmpDATE_SERV = .SubItems(1).Text
            End With
        Next
        If txtRESULT.Text = "1" Then
            optResult1.Checked = True
        Else
            optResult2.Checked = True
        End If
        cmdSave.Enabled = True
        cmdDel.Enabled = True

    End Sub
    ''' <summary>
    ''' Updates the row picked in ListView1 (tmpRowID) after the same checks and date conversion as
    ''' cmdAdd_Click. The duplicate check runs only when the stored date actually changes, so a row
    ''' can be saved again on its own date without clashing with itself.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tDATE_SERV As String = ""
        Dim tRESULT As String = ""
        Dim tD_UPDATE As String = ""
        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If txtSex.Text <> "หญิง" Then
                MessageBox.Show("ไม่ใช่เพศหญิงไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Select()
                Exit Sub
            End If
            If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("บันทึกวันที่สำรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Select()
                Exit Sub
            End If
            If txtRESULT.Text = "" Then
                MessageBox.Show("บันทึกผลการตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
                Exit Sub
            End If
            Dim d As Date
            d = CDate(txtDATE_SERV.Text)
            tDATE_SERV = d.ToString("yyyyMMdd")
            tDATE_SERV = CDbl(tDATE_SERV.ToString.Substring(0, 4)) - 543 & tDATE_SERV.ToString.Substring(4, 4)

            tRESULT = txtRESULT.Text
            tD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            ' The new stored date is compared with the raw DATE_SERV captured at selection; for
            ' example, "20240115" against "20240115" skips the check.
            If tDATE_SERV <> tmpDATE_SERV Then
                Dim ds As New DataSet
                ds = ClsBusiness.Lc_Business.SELECT_DATA("n_breast", "WHERE PID = '" & EscapeSql(txtPID.Text) & "' AND DATE_SERV = '" & tDATE_SERV & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            End If

            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast", "DATE_SERV = '" & EscapeSql(tDATE_SERV) & "',RESULT = '" & EscapeSql(tRESULT) & "',D_UPDATE = '" & tD_UPDATE & "',USER_REC = '" & EscapeSql(vUSERID) & "' ", "ROWID = '" & EscapeSql(tmpRowID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            Call ClearData2()
            Call ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Deletes only after the user confirms: the picked row is kept but marked STATUS_AF '8', which
    ''' every lookup in this form leaves out, and the update time and user are stamped on it.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If
        Dim tD_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast", " STATUS_AF = '8', D_UPDATE = '" & tD_UPDATE & "',USER_REC = '" & EscapeSql(vUSERID) & "' ", "ROWID = '" & EscapeSql(tmpRowID) & "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        Call ShowData()

    End Sub

    ''' <summary>
    ''' Opens the home-based person search modally and loads whichever person it leaves in the
    ''' shared pPID; an empty pPID means nothing was chosen.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()
        If pPID <> "" Then
            Dim ds As New DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If

    End Sub
    ''' <summary>
    ''' Needs a loaded person, shown by pPID being set. The form opens frmPersonAdd for txtPID's
    ''' person, then clears pPID, so another click needs a fresh person search first.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If pPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            pPID = txtPID.Text
            Dim frm As New frmPersonAdd
            frm.ShowDialog()
            pPID = ""

        End If

    End Sub

End Class
