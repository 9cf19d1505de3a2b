' Manages which school, school type, class and room each person is enrolled in, kept as rows of
' n_school_class where STATUS_AF '1' marks an active enrollment. A person is found by PID, HN, CID
' or name, and every successful lookup copies the stored CID into tmpCID and calls SearchData.
' SearchData fills the person fields, then calls CheckSchool to show the current enrollment.
' Clicking the school list (ListView2), then the class list (ListView3), and setting the room
' number narrows the student list (ListView1) through tmpHID, tmpSchoolType and tmpClass, which
' cmdSave also needs before it inserts. Each change to enrollments ends with ShowData, ShowData2
' and ShowData3 so the three lists and their counts match the database.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Imports System.Globalization

''' <summary>
''' Besides its own fields, the form exchanges values with other dialogs through shared variables.
''' vName, vLname, vCID, vAddPerson, sName and sPID are set before a dialog opens and cleared after
''' it closes, pPID carries a chosen person back, and the sch* values keep the current school and
''' class selection.
''' </summary>
Public Class frmSchoolClass
    ''' <summary>
    ''' CID of the current person in the form stored in m_person: lookups copy it straight from the
    ''' row, and the add path passes the typed number through Encode. SearchData queries by it and
    ''' then overwrites it with the decoded text, so each caller sets it again before calling
    ''' SearchData.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' PID taken from the clicked row of ListView1.
    ''' </summary>
    Dim tmpPID As String = ""
    ''' <summary>
    ''' Set once Enter has been pressed in txtCID, so txtCID_Leave does not repeat the lookup when
    ''' focus moves on.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person ("1" or "2"), set by SearchData and read by ShowImage to pick
    ''' the default picture when no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Age in years, months and days of the loaded person, as text, set by SearchData.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Report data: DisplayData replaces its table with the rows of the student list, and Button2
    ''' binds Tables(0) to the report.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' School key and type from the selected ListView2 row. Together with tmpClass they select the
    ''' class list, the student list and the target of cmdSave, and cmdSave refuses to save while
    ''' any of them is empty.
    ''' </summary>
    Dim tmpHID As String = ""
    Dim tmpSchoolType As String = ""
    ''' <summary>
    ''' Class code from the selected ListView3 row.
    ''' </summary>
    Dim tmpClass As String = ""
    ''' <summary>
    ''' Declared As Object, so Button2 sets Name and value through late binding.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' F12 clears the person fields; the school, class and student lists stay as they are.
    ''' </summary>
    Private Sub frmSchoolClass_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ClearData()
        End Select
    End Sub

    ''' <summary>
    ''' Buttons that need a listed class (Button2) or an enrolled person (Button4, Button5) start
    ''' disabled; ShowData2 and CheckSchool enable them later.
    ''' </summary>
    Private Sub frmSchoolClass_Load(sender As Object, e As EventArgs) Handles Me.Load

        Button2.Enabled = False
        Label14.Text = ""
        Label9.Text = ""
        TextBox1.Text = ""
        Button5.Enabled = False
        Button4.Enabled = False

        ' Columns with width 0 are hidden but still hold text; the click handlers read the PID
        ' from SubItems(1) of ListView1.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center) '0 ROWID
            .Columns.Add("PID", 100, HorizontalAlignment.Center) '1
            .Columns.Add("CID", 0, HorizontalAlignment.Center) '2 เลขที่บัตร
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left) '3 ชื่อ-นามสกุล
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center) '4
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center) '5 อายุ
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '------------------------------------
        With ListView2
            ' Column 0 holds the HID and column 3 the school type, both hidden; ListView2_Click
            ' reads SubItems 0, 1 and 3.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center) '0 ROWID
            .Columns.Add("สถานศึกษา/โรงเรียน", 200, HorizontalAlignment.Left) '1 โรงเรียน
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right) '2
            .Columns.Add("SCHOOL_TYPE", 0, HorizontalAlignment.Right) '3
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            ' Column 0 holds the class code read by ListView3_Click.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center) '0 ROWID
            .Columns.Add("ชั้น", 200, HorizontalAlignment.Left) '1 ชั้น
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right) '2
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Only the school list is filled here; the class and student lists stay empty until a
        ' school and a class are clicked.
        ShowData()


    End Sub

    ''' <summary>
    ''' Enter with a PID looks the person up among m_person rows whose STATUS_AF is not '8'. Exactly
    ''' one match loads the person, while several or none only show a message. An empty box moves
    ''' focus on through txtHN, txtCID and txtName.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

                    ' The CID column is copied as stored, since SearchData matches on the stored
                    ' form.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as txtPID_KeyDown but by HN; an empty box passes focus to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then

                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8'")

                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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
    ''' Underscores and spaces are stripped and the number is passed through Encode before it is
    ''' compared with m_person.CID. When nothing matches, the user may add the person through
    ''' frmPersonAdd, and the form then searches again. Any exception here is swallowed with no
    ''' message.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                tmpEnter = True

                ' Example: a box showing only underscores and spaces reduces to "" and counts as
                ' empty.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")

                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                            ' This local hides the field tmpCID and only keeps the typed text
                            ' across ClearData and the dialog.
                            Dim tmpCID As String = ""
                            tmpCID = txtCID.Text
                            vCID = txtCID.Text
                            ClearData()
                            tmpAdd = True

                            ' These shared values are read while frmPersonAdd is open; vCID and
                            ' vAddPerson are cleared again once it closes.
                            vAddPerson = "1"
                            pPID = ""
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                            vCID = ""
                            txtCID.Text = tmpCID
                            vAddPerson = ""

                            ' Me. reaches the field past the local of the same name; the typed
                            ' number is encoded so SearchData can match the new row.
                            Me.tmpCID = Encode(txtCID.Text)

                            SearchData()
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
    ''' Runs the same CID lookup when focus leaves txtCID without Enter. On Yes it opens
    ''' frmPersonAdd without setting vCID or vAddPerson and does not search again afterwards.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCID As String = ""
                    tmpCID = txtCID.Text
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
    ''' The name search runs only when PID and CID are empty and SearchForm is "". frmNameSearch
    ''' reads vName and hands back the chosen person in pPID, which is then looked up like a typed
    ''' PID. Exceptions are swallowed.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then

                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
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

        End Try
    End Sub

    ''' <summary>
    ''' Same as txtName_KeyDown but passes both first and last name. pPID is cleared at the end only
    ''' after a single match or when nothing was chosen.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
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

                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' Loads the person whose stored CID is in tmpCID into the fields, the picture and the
    ''' enrollment box. ClearData runs first so values from the previous person do not survive when
    ''' a column is null.
    ''' </summary>
    Private Sub SearchData()

        ClearData()

        Dim ds As DataSet

        Dim tmpName As String = ""

        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & MySqlHelper.EscapeString(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' pPID and hHID are shared values taken from the loaded row.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString

            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME are stored encoded and shown through Decode; from here on
                ' tmpCID holds the decoded text.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                tmpName = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' The prename code is replaced by its text through SELECT_NAME_PRENAME and put in
                ' front of the first name without a space.
                tmpName = Lc_Business.SELECT_NAME_PRENAME(tmpName)
            Else
                tmpName = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpName & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString

                ' SEX "1" shows male and "2" female; any other code leaves txtSex empty.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If

            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then

                ' BIRTH is yyyyMMdd text. A string year plus 543 is numeric addition in VB, so
                ' "20100315" becomes "2553" & "0315" = "25530315", which is then parsed with the
                ' current culture's calendar.
                Dim sDate As String = (ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                Dim sDateTime = DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                ' CheckDate receives the parsed date as dd/MM/yyyy; only dates it accepts are
                ' shown and aged.
                If CheckDate(sDateTime.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim birth As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim y As Integer = 0
                    Dim m As Integer = 0
                    Dim d As Integer = 0
                    Dim sy As String = Nothing
                    If birth < DateTime.Now Then
                        Dim diff As TimeSpan = DateTime.Now - birth
                        ' The elapsed span is placed after 1 January of year 1, and one is
                        ' subtracted from each part. Example: 400 days gives 5 February of year 2,
                        ' shown as 1 year, 1 month, 4 days.
                        Dim Age As New DateTime(diff.Ticks)

                        y = Age.Year - 1
                        m = Age.Month - 1
                        d = Age.Day - 1

                        txtAGE.Text = y.ToString + " ปี " + m.ToString + " เดือน " + d.ToString + " วัน "
                        tmpAge = y.ToString
                        tmpAgeM = m.ToString
                        tmpAgeD = d.ToString
                    Else
                        ' A birth date of now or later gets the invalid-date text instead of an
                        ' age.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", pictures come from files under PicPer, tried as PID.png,
            ' PID.jpg, CID.png, CID.jpg in that order, else man.png or woman.png by SEX. Any other
            ' value reads the image from the database through ShowImage.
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
                    If ds.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If

                End If
            Else
                ShowImage()
            End If
            ' CheckSchool runs last because it queries by txtPID, which is filled above.
            CheckSchool()
        End If
    End Sub

    ''' <summary>
    ''' Loads the picture stored in m_image_person for the shown CID by reading the IMG bytes
    ''' through a MemoryStream; a decoding error leaves the picture box empty. With no row, the
    ''' default picture is chosen from tmpSex, so SearchData sets tmpSex before calling this.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & MySqlHelper.EscapeString(txtCID.Text) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim imgByte = CType(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim img As Image
                Dim ms As New IO.MemoryStream(imgByte)
                img = Image.FromStream(ms)
                PictureBox1.Image = img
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
    ''' Clears only the person fields and the enrollment box, and disables delete and edit since no
    ''' person is loaded. tmpCID, tmpHID, tmpClass and the lists are kept.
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
        TextBox1.Text = ""
        Button5.Enabled = False
        Button4.Enabled = False
        PictureBox1.Image = Nothing
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per school HID and school type. The LEFT JOIN keeps schools
    ''' with no enrollment, where a COUNT over only NULLs gives 0. COUNT(DISTINCT CASE ...) counts
    ''' each PID once and only on rows with STATUS_AF '1'.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,SCHOOL_NAME,COUNT(DISTINCT(CASE WHEN STATUS_AF = '1' THEN PID END)) AS C_COUNT", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) ", " GROUP BY A.HID,A.SCHOOL_TYPE ORDER BY A.HID,A.SCHOOL_TYPE ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Rows are added between BeginUpdate and EndUpdate so the list redraws once.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)

        Dim result As String() = Nothing
        Dim Item As ListViewItem = Nothing
        Dim SubItem As ListViewItem.ListViewSubItem
        Dim tmpDate As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        Dim tmpBDate As String = ""

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    Item = ListView2.Items.Add(.Item("HID"))

                    Item.SubItems.Add(.Item("SCHOOL_NAME"))
                    ' Counts are shown with thousands separators, e.g. 1234 as "1,234".
                    Item.SubItems.Add((CInt(.Item("C_COUNT")).ToString("#,##0")))
                    Item.SubItems.Add(.Item("SCHOOL_TYPE"))

                    ' Even row indexes 0, 2, 4 and so on get a tinted background.
                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If

                End With
            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saving needs a loaded person, a school and a class. A person who already has an active
    ''' enrollment anywhere is refused and told where; otherwise a new active row is inserted with
    ''' the room from NumericUpDown1.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf tmpHID = "" Then
            MessageBox.Show("กรุณาเลือกสถานศึกษาก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf tmpClass = "" Then
            MessageBox.Show("กรุณาเลือกชั้นเรียนก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Same query as CheckSchool: the active row joined to n_school for the school name and
            ' to l_schooltype_class for the class text.
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("SCHOOL_NAME,CLASS_DESC,CLASS_ROOM", "n_school_class A JOIN n_school B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) JOIN l_schooltype_class C ON(A.SCHOOL_TYPE = C.SCHOOLTYPE_CODE AND A.CLASS = C.CLASS_CODE)",
                                                          " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF = '1'")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("มีการบันทึกในโรงเรียน " & ds.Tables(0).Rows(0)("SCHOOL_NAME") & " ชั้น " & ds.Tables(0).Rows(0)("CLASS_DESC") & " ห้อง " & ds.Tables(0).Rows(0)("CLASS_ROOM") & " แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Lc_BusinessEntity.Insertm_table("n_school_class (HID,PID,CLASS,STATUS_AF,SCHOOL_TYPE,CLASS_ROOM)", "'" & MySqlHelper.EscapeString(tmpHID) & "','" & MySqlHelper.EscapeString(txtPID.Text) & "','" & MySqlHelper.EscapeString(tmpClass) & "','1','" & MySqlHelper.EscapeString(tmpSchoolType) & "','" & NumericUpDown1.Value & "' ")
            End If
            ' The person is cleared and all three lists reloaded whether or not the insert
            ' happened.
            ClearData()
            ShowData()
            ShowData2()
            ShowData3()
        End If
    End Sub

    ''' <summary>
    ''' Lists the active students of the selected school, type, class and room. With no rows the
    ''' list is emptied and Button2 disabled, so the report cannot show a table left from a previous
    ''' class.
    ''' </summary>
    Private Sub ShowData2()

        Cursor.Current = Cursors.WaitCursor

        ' The room is the current value of NumericUpDown1 written into the SQL text.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH", "n_school_class A JOIN m_person B ON(A.PID = B.PID) ", "WHERE A.HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND A.SCHOOL_TYPE = '" & MySqlHelper.EscapeString(tmpSchoolType) & "' AND A.CLASS = '" & MySqlHelper.EscapeString(tmpClass) & "' AND A.STATUS_AF = '1' AND CLASS_ROOM = '" & NumericUpDown1.Value & "'")

        With ds

            If .Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
                Button2.Enabled = True
            Else
                ListView1.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                Button2.Enabled = False
            End If

        End With

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView1 with row id, PID, decoded CID, full name, birth date and age. At the same
    ''' time it builds the report table in dsRpt, one row per student, numbered from 1.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)

        Dim result As String() = Nothing
        Dim Item As ListViewItem = Nothing
        Dim SubItem As ListViewItem.ListViewSubItem
        Dim tmpDate As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        Dim tmpBDate As String = ""
        Dim tmpPRENAME As String = ""

        Dim sex As String = ""

        Dim sDateTimeServer As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        Dim age As String = Nothing
        Dim yy As Integer = 0
        Dim mm As Integer = 0
        Dim dd As Integer = 0

        Dim num As String = ""
        Dim pid As String = ""
        Dim cid As String = ""
        Dim name As String = ""
        Dim htype As String = ""

        Dim tNum As String = ""
        Dim tTypeCode As String = ""

        ' Thirteen text columns, FIELD1 to FIELD13; only FIELD1 and FIELD3 to FIELD7 are filled
        ' below.
        Dim dtRpt3 = New DataTable
        dtRpt3.Clear()
        Dim dcRTF1 As New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dcRTF2 As New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dcRTF3 As New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dcRTF4 As New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dcRTF5 As New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dcRTF6 As New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dcRTF7 As New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dcRTF8 As New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dcRTF9 As New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dcRTF10 As New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dcRTF11 As New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dcRTF12 As New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dcRTF13 As New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))

        dtRpt3.Columns.Add(dcRTF1)
        dtRpt3.Columns.Add(dcRTF2)
        dtRpt3.Columns.Add(dcRTF3)
        dtRpt3.Columns.Add(dcRTF4)
        dtRpt3.Columns.Add(dcRTF5)
        dtRpt3.Columns.Add(dcRTF6)
        dtRpt3.Columns.Add(dcRTF7)
        dtRpt3.Columns.Add(dcRTF8)
        dtRpt3.Columns.Add(dcRTF9)
        dtRpt3.Columns.Add(dcRTF10)
        dtRpt3.Columns.Add(dcRTF11)
        dtRpt3.Columns.Add(dcRTF12)
        dtRpt3.Columns.Add(dcRTF13)
        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    num = i + 1

                    If Not IsDBNull(.Item("ROWID")) Then
                        Item = ListView1.Items.Add(.Item("ROWID"))
                    Else
                        Item = ListView1.Items.Add("")
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        Item.SubItems.Add(.Item("PID"))
                    Else
                        Item.SubItems.Add("-")
                    End If


                    ' A CID that Decode cannot read shows an error text in the list and is left
                    ' empty in the report.
                    If .Item("CID") <> "" Then
                        Try
                            cid = Decode(.Item("CID"))
                            Item.SubItems.Add(cid)
                        Catch EX As Exception
                            cid = ""
                            Item.SubItems.Add("มีข้อผิดพลาด!!!")
                        End Try
                    Else
                        Item.SubItems.Add("")
                    End If


                    If Not IsDBNull(.Item("PRENAME")) Then
                        ' tmpPRENAME is assigned only when PRENAME is present.
                        tmpPRENAME = Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If


                    ' A name that cannot be decoded shows an error text in the list and an empty
                    ' name in the report.
                    Try
                        name = tmpPRENAME & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                        Item.SubItems.Add(name)
                    Catch ex As Exception
                        name = ""
                        Item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                    '------------------------------------------------------------------------
                    If IsDBNull(.Item("BIRTH")) Then
                        Item.SubItems.Add("")
                    Else
                        ' Same Buddhist-year shift and age method as SearchData.
                        Dim sDate = (.Item("BIRTH").ToString.Substring(0, 4) + 543) & .Item("BIRTH").ToString.Substring(4, 4)

                        Dim sDateTime = DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                        If CheckDate(sDateTime.ToString("dd/MM/yyyy")) = True Then
                            Dim birth As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                            If birth < DateTime.Now Then
                                Dim diff As TimeSpan = DateTime.Now - birth
                                Dim ageDate As New DateTime(diff.Ticks)
                                yy = ageDate.Year - 1
                                mm = ageDate.Month - 1
                                dd = ageDate.Day - 1

                                age = yy.ToString + " ปี " + mm.ToString + " เดือน " + dd.ToString + " วัน "
                            Else
                                age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            Item.SubItems.Add(DateTime.ParseExact(sDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Item.SubItems.Add(age)
                        Else
                            Item.SubItems.Add("")
                            Item.SubItems.Add("")
                        End If

                    End If

                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If


                    ' Clearing removes the table of an earlier call, so Tables(0) is this call's
                    ' table when Button2 reads it.
                    dsRpt.Tables.Clear()

                    Dim drow3 As DataRow = dtRpt3.NewRow()
                    ' FIELD1 is the report heading built from the school in Label9 and the class
                    ' in Label14, both set by the list clicks.
                    drow3.Item("FIELD1") = "รายชื่อนักเรียน" & vbNewLine & "สถานศึกษา " & Label9.Text & "ชั้น " & Label14.Text
                    drow3.Item("FIELD3") = num
                    drow3.Item("FIELD4") = .Item("PID")
                    drow3.Item("FIELD5") = cid
                    drow3.Item("FIELD6") = name
                    ' FIELD7 holds the age in whole years only.
                    drow3.Item("FIELD7") = yy
                    dtRpt3.Rows.Add(drow3)

                End With

            Next
            dsRpt.Tables.Add(dtRpt3)
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the student list for the current school, class and room.
    ''' </summary>
    Private Sub cboCLASS_SelectionChangeCommitted(sender As Object, e As EventArgs)
        ShowData2()

    End Sub

    ''' <summary>
    ''' Copies HID, school name and school type from the selected row into the form fields and the
    ''' shared sch* values, then loads that school's classes. With no selection the loop does
    ''' nothing and the previous selection stays.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        Dim intX As Integer
        For intX = 0 To ListView2.SelectedItems.Count - 1
            Dim vx As ListViewItem
            vx = ListView2.SelectedItems(intX)
            tmpHID = vx.SubItems(0).Text
            schHID = vx.SubItems(0).Text
            Label9.Text = vx.SubItems(1).Text
            tmpSchoolType = vx.SubItems(3).Text
            schSchoolType = vx.SubItems(3).Text
            schSchoolTypeName = vx.SubItems(1).Text
        Next

        ShowData3()

    End Sub

    ''' <summary>
    ''' Lists the classes of the selected school and type with their active student counts. Classes
    ''' come from l_schooltype_class for the type and are kept only if n_school_type lists them for
    ''' this school; the LEFT JOIN gives 0 for empty classes. Before any school is clicked, tmpHID
    ''' is "" and the list is cleared.
    ''' </summary>
    Private Sub ShowData3()

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC,COUNT(DISTINCT(CASE WHEN STATUS_AF = '1' THEN PID END)) AS C_COUNT", " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ",
                                                     " WHERE A.HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND A.SCHOOL_TYPE = '" & MySqlHelper.EscapeString(tmpSchoolType) & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND SCHOOL_TYPE = '" & MySqlHelper.EscapeString(tmpSchoolType) & "') GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
        Else
            ListView3.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView3 with class code, class text and formatted count, using the same update and
    ''' row-colouring pattern as DisplayData2.
    ''' </summary>
    Private Sub DisplayData3(ds As DataSet)

        Dim result As String() = Nothing
        Dim Item As ListViewItem = Nothing
        Dim SubItem As ListViewItem.ListViewSubItem
        Dim tmpDate As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        Dim tmpBDate As String = ""

        Try

            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    Item = ListView3.Items.Add(.Item("CLASS_CODE"))

                    Item.SubItems.Add(.Item("CLASS_DESC"))
                    Item.SubItems.Add((CInt(.Item("C_COUNT")).ToString("#,##0")))

                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If

                End With
            Next

            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Picks the class, resets the room to 1 and reloads the student list. If the room was not 1,
    ''' the value change also fires NumericUpDown1_ValueChanged, so ShowData2 runs twice.
    ''' </summary>
    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click

        Dim intX As Integer
        For intX = 0 To ListView3.SelectedItems.Count - 1
            Dim vx As ListViewItem
            vx = ListView3.SelectedItems(intX)
            tmpClass = vx.SubItems(0).Text
            schClass = vx.SubItems(0).Text
            Label14.Text = vx.SubItems(1).Text
            schClassName = vx.SubItems(1).Text
        Next
        NumericUpDown1.Value = 1
        ShowData2()

    End Sub


    ''' <summary>
    ''' Promotes every active student after two confirmations. CLASS is raised by one, and rows
    ''' whose new class is not listed in n_school_type for their school type get STATUS_AF '0'. Each
    ''' HID and type group of '0' rows then moves to the first class of the next school type of the
    ''' same HID. Example: with type 1 holding classes 1 to 6 and type 2 holding 1 to 3, a student
    ''' in type 1 class 6 goes to class 7, is marked '0', and ends in type 2 class 1 with STATUS_AF
    ''' '1'.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MessageBox.Show("ยืนยันการเลื่อนชั้นเรียน? ระบบจะเลื่อนชั้นเรียนให้ทุกคนและทุกระดับชั้นโดยอัตโนมัติ กด Yes หากต้องเลื่อนชั้นเรียน กด No หากไม่ต้องการ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else

            If MessageBox.Show("ยืนยันการเลื่อนชั้นเรียนอีกครั้ง? หลังจากเลื่อนชั้นเรียนแล้วการแก้ไขอาจได้ข้อมูลที่ไม่สมบูรณ์!!! กด Yes หากต้องเลื่อนชั้นเรียน กด No หากไม่ต้องการ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else

                Cursor.Current = Cursors.WaitCursor

                ' All active rows of every school are raised at once, e.g. class "6" becomes 7.
                Lc_BusinessEntity.Updatem_table("n_school_class", " CLASS = CLASS +1 ", " STATUS_AF = '1'")

                ' The arguments read as tables, SET list and condition. A row stays active only
                ' when some n_school_type row has its school type and its new class.
                Lc_BusinessEntity.Updatem_table("n_school A JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " STATUS_AF = '0'", " CLASS NOT IN(SELECT CLASS FROM n_school_type WHERE SCHOOL_TYPE  = A.SCHOOL_TYPE AND CLASS = B.CLASS)")

                Dim ds As DataSet = Lc_Business.SELECT_TABLE("HID,SCHOOL_TYPE", " n_school_class", " WHERE STATUS_AF = '0' GROUP BY HID,SCHOOL_TYPE ORDER BY HID,SCHOOL_TYPE ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' These locals hide the fields of the same names, so the form's selected
                    ' school and type stay intact for the refresh below.
                    Dim tmpHID As String = ""
                    Dim tmpSchoolType As String = ""
                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        tmpHID = ds.Tables(0).Rows(i)("HID")
                        tmpSchoolType = ds.Tables(0).Rows(i)("SCHOOL_TYPE")

                        ' Adding 0 turns the type into a number in MySQL, so types compare and
                        ' sort numerically ("10" after "9"). LIMIT 1 takes the lowest higher type
                        ' with its lowest class; when no higher type exists, the rows keep
                        ' STATUS_AF '0'.
                        Dim ds2 As DataSet = Lc_Business.SELECT_TABLE("HID,SCHOOL_TYPE,CLASS", " n_school_type", " WHERE HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND SCHOOL_TYPE > ('" & MySqlHelper.EscapeString(tmpSchoolType) & "'+0) ORDER BY SCHOOL_TYPE+0,CLASS+0 LIMIT 1 ")
                        If ds2.Tables(0).Rows.Count > 0 Then
                            Lc_BusinessEntity.Updatem_table("n_school_class", " CLASS = '" & MySqlHelper.EscapeString(ds2.Tables(0).Rows(0)("CLASS").ToString) & "', SCHOOL_TYPE = '" & MySqlHelper.EscapeString(ds2.Tables(0).Rows(0)("SCHOOL_TYPE").ToString) & "',STATUS_AF = '1'", " HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND SCHOOL_TYPE = '" & MySqlHelper.EscapeString(tmpSchoolType) & "' AND STATUS_AF = '0' ")
                        End If
                    Next
                End If
                ' Counts, classes and students all changed, so every list is reloaded.
                ShowData()
                ShowData2()
                ShowData3()
                Cursor.Current = Cursors.Default

            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the person of the selected student row by PID; with several rows selected, the last
    ''' one wins.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click

        Dim intX As Integer
        For intX = 0 To ListView1.SelectedItems.Count - 1
            Dim vx As ListViewItem
            vx = ListView1.SelectedItems(intX)
            tmpPID = vx.SubItems(1).Text
        Next

        txtPID.Text = tmpPID

        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

        If ds.Tables(0).Rows.Count = 1 Then
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ClearData()

        End If
    End Sub

    ''' <summary>
    ''' Same lookup as ListView1_Click, then opens frmSchoolClassEdit with the person's name and PID
    ''' in sName and sPID. It clears them afterwards and reloads the enrollment box and all lists.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick

        Dim intX As Integer
        For intX = 0 To ListView1.SelectedItems.Count - 1
            Dim vx As ListViewItem
            vx = ListView1.SelectedItems(intX)
            tmpPID = vx.SubItems(1).Text
        Next

        txtPID.Text = tmpPID

        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

        If ds.Tables(0).Rows.Count = 1 Then
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ClearData()
            Exit Sub
        End If

        sName = txtName.Text & " " & txtLName.Text
        sPID = txtPID.Text

        Dim frm As New frmSchoolClassEdit
        frm.ShowDialog()

        sName = ""
        sPID = ""

        CheckSchool()

        ShowData()
        ShowData2()
        ShowData3()

    End Sub

    ''' <summary>
    ''' Shows rptSchoolName.rdlc from the Reports folder under the program's start folder, bound
    ''' under the data source name DataSet20F to the table DisplayData built. Button2 is enabled
    ''' only after ShowData2 found students, so dsRpt then holds a table.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim frm As New frmReportView
        Dim para As New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptSchoolName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
            Return
        End If

        frm.ShowDialog()


    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frm As New frmSchoolCalssRoom
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Changing the room number reloads the student list for that room.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ShowData2()
    End Sub

    ''' <summary>
    ''' Shows the person's active enrollment as school, class and room. It enables Button5 (delete)
    ''' and Button4 (edit) only when such a row exists, and reads the first row when several are
    ''' active.
    ''' </summary>
    Private Sub CheckSchool()

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("SCHOOL_NAME,CLASS_DESC,CLASS_ROOM", "n_school_class A JOIN n_school B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE) JOIN l_schooltype_class C ON(A.SCHOOL_TYPE = C.SCHOOLTYPE_CODE AND A.CLASS = C.CLASS_CODE)", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF = '1'")
        If ds.Tables(0).Rows.Count > 0 Then

            TextBox1.Text = ds.Tables(0).Rows(0)("SCHOOL_NAME") & " ชั้น " & ds.Tables(0).Rows(0)("CLASS_DESC") & " ห้อง " & ds.Tables(0).Rows(0)("CLASS_ROOM")
            Button5.Enabled = True
            Button4.Enabled = True
        Else

            TextBox1.Text = ""
            Button5.Enabled = False
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes every n_school_class row of the loaded PID, active or not, after one confirmation.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Lc_BusinessEntity.Delete_table("n_school_class", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")

            ClearData()
            ShowData()
            ShowData2()
            ShowData3()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmSchoolClassEdit for the loaded person through sName and sPID, then clears them and
    ''' refreshes the enrollment box and all lists.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else
            sName = txtName.Text & " " & txtLName.Text
            sPID = txtPID.Text

            Dim frm As New frmSchoolClassEdit
            frm.ShowDialog()

            sName = ""
            sPID = ""

            CheckSchool()

            ShowData()
            ShowData2()
            ShowData3()
        End If
    End Sub

    ''' <summary>
    ''' After two confirmations, empties the whole n_school_class table through Turncate_table,
    ''' removing every enrollment of every school.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If MessageBox.Show("คุณต้องการลบนักเรียนทั้งหมดใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("คุณต้องการยืนยันการลบนักเรียนทั้งหมดใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Lc_BusinessEntity.Turncate_table("n_school_class")
                MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ClearData()
                ShowData()
                ShowData2()
                ShowData3()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

    End Sub

End Class
