' Browses screening records, either for one person found by PID, HN, CID, name or a picker dialog,
' or for a filtered population. Every successful lookup ends in SearchData, which fills the
' identity boxes and photo and then calls ShowDataPID to list that person's m_ncdscreen rows
' through DisplayData. ShowData builds the bulk lists from the option buttons and the village
' filter, and renders them through the same DisplayData. Shared values such as pPID, nROWID, vName
' and vLname carry the chosen person and row to and from the dialogs this form opens.
Imports FenvaTro.ClsBusiness

Public Class frmNcdScreenPP
    ''' <summary>
    ''' Holds the CID exactly as read from the CID column of m_person, in its stored encoded form,
    ''' just before SearchData runs. SearchData matches it against that column without encoding it
    ''' again. SearchData then overwrites it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' PID taken from the last row picked in ListView1; ListView1Action reloads the person only
    ''' when it is non-empty. Rows whose PID was null carry '-' here, and that value then fails the
    ''' lookup with the no-data message.
    ''' </summary>
    Dim tmpPID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID, so that txtCID_Leave does not repeat the same lookup.
    ''' Nothing shown here sets it back to False, so once Enter has been used, the Leave lookup
    ''' stays off for the life of the form.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    '-----ตัวแปรรองรับ กรองข้อมูล--------
    Dim tmpSex As String = ""
    ''' <summary>
    ''' tmpAge, tmpAgeM and tmpAgeD receive the whole years, months and days computed in SearchData.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False '--เช็คค่าเพื่อใช้สำหรับ Show ข้อมูลผู้มารับบริการ---
    '---------------------------------------

    Private Sub frmNcdScreenPP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Add stays off until SearchData loads a person. Edit stays off until ListView1Action sees
        ' a list row that carries a screening ROWID.
        cmdEdit.Enabled = False
        cmdAdd.Enabled = False
        With ListView1
            ' The column order here must match the order in which DisplayData appends subitems,
            ' and ListView1Action reads SubItems 0, 1, 4 and 6 by position. The first eight
            ' columns have width 0: ROWID, PID, HN, CID, name, birth date, age and raw DATE_SERV
            ' ride along in each row without being visible.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx บุหรี่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx แอลกอฮอลล์", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx เบาหวานในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx ความดันฯในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Builds the village list. The value TV joins the tambon id and village number, and
        ' ShowData compares it with CONCAT(C.TAMBON,C.VILLAGE) from m_home when chkVill is ticked.
        ' The combo is bound only when the query returns rows, so with no area rows it stays
        ' unbound.
        Dim dsX As DataSet = Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If dsX.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsX.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        '-----------------------

        '---------------กรณีค้นหาจากหน้าหลัก--------------------------
        If vPSEARCH = "1" Then
            ' The shared vPSEARCH value picks which search box gets focus on opening: 1 for PID, 2
            ' for HN, 3 for CID, 4 for name. Any other value leaves focus at the designer default.
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        '-------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Enter in the PID box runs an exact PID match in m_person, excluding rows with STATUS_AF '8'.
    ''' Exactly one row loads the person; several rows only raise an error and leave the form as it
    ''' was; none clears the identity boxes. An empty box moves focus to txtHN, so repeated Enter
    ''' walks PID, HN, CID and then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPID.Text = "" Then
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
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
            ' Errors here are shown with an empty caption. The HN handler does the same, while the
            ' CID, surname and name handlers discard exceptions silently.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same one-row lookup as txtPID_KeyDown, but on HN; an empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtHN.Text = "" Then
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlLiteral(txtHN.Text) & "' AND STATUS_AF <> '8' ")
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
    ''' The CID box carries mask placeholders, so underscores and spaces are stripped before the
    ''' emptiness test and before Encode turns the value into the form stored in the CID column. For
    ''' example, '1234_ _' reduces to '1234'. When no row matches, the user may choose to open
    ''' frmPersonAdd. Exceptions here are discarded without a message.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        '---------Add Person -------------------
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & _
                                          "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, _
                                          MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then


                            Dim vCID As String = ""

                            vCID = txtCID.Text
                            ' ClearData empties the boxes before frmPersonAdd opens, and nothing
                            ' is reloaded when it closes, so the new person has to be searched for
                            ' again.
                            ClearData()

                            tmpAdd = True
                            Dim f As New frmPersonAdd
                            f.ShowDialog()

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
    ''' Runs the same CID lookup when focus leaves the box without Enter, so typing a CID and
    ''' tabbing away behaves like pressing Enter; a blank box is ignored. Unlike the KeyDown
    ''' handler, this one has no Try block, so a failing query propagates out of the handler.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then Exit Sub
        If Not tmpEnter Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                '---------Add Person -------------------
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " & _
                                   "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then


                    Dim vCID As String = ""

                    vCID = txtCID.Text
                    ClearData()

                    tmpAdd = True
                    Dim f As New frmPersonAdd
                    f.ShowDialog()

                Else
                    Exit Sub
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The name search opens frmNameSearch only while the PID and CID boxes are blank and the
    ''' shared SearchForm is empty. The typed text is placed in vName before the dialog is shown and
    ''' cleared after it closes. pPID is read afterwards, and a non-empty value drives the same
    ''' one-row lookup used by the number boxes.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                '---เงื่อนไขเปิดหน้าจอค้นหาเฉพาะ  กรณี เลือก ปุ่ม ค้นหาด้วย ชื่อ นามสกุล เท่านั้น------
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtName.Text = "" Then
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vName = ""

                        If Not pPID = "" Then
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(pPID) & "' AND STATUS_AF <> '8' ")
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
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Surname variant of the name search: vLname and vName are both filled from the two boxes
    ''' before frmNameSearch is shown, and only vLname is cleared afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtLName.Text = "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vLname = ""

                        If Not pPID = "" Then
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(pPID) & "' AND STATUS_AF <> '8' ")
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
                            pPID = ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID and fills the form from the first matching
    ''' row. ClearData runs first, so with no match the boxes stay empty and cmdAdd is disabled. On
    ''' a match it also sets the shared pPID and hHID, shows the birth date and age, picks a photo,
    ''' and finally lists the person's screening rows.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim age As String = ""
        ' tmpCID is inserted as it stands, without Encode or SqlLiteral, which is why every caller
        ' sets it from the CID column of a preceding query.
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            '---------
            cmdAdd.Enabled = True
            '---------
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                ' The variable named age holds the title here. The PRENAME code is turned into
                ' text by SELECT_NAME_PRENAME and prepended to the decoded first name in txtName;
                ' the surname goes to its own box.
                age = ds.Tables(0).Rows(0)("PRENAME").ToString
                age = Lc_Business.SELECT_NAME_PRENAME(age)
            Else
                age = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = age & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            '----------
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                txtSex.Text = ds.Tables(0).Rows(0)("SEX").ToString
            Else
                txtSex.Text = ""
            End If
            '-----------------------
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is a yyyyMMdd string. 543 is added to its year before ParseExact with the
                ' current culture; this is the reverse of the subtraction that ShowData applies to
                ' MySQL_Sysdate to get an AD year. For example, '19850213' becomes '25280213'.
                ' Only the first eight characters are used, and a shorter value throws from
                ' Substring.
                Dim dateS As String = CStr(CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim dateV As DateTime = DateTime.ParseExact(dateS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The display date and age are filled only when CheckDate accepts the parsed date
                ' in dd/MM/yyyy form. Otherwise the age box shows the invalid-date text and
                ' txtBIRTH keeps the empty value set by ClearData.
                If CheckDate(dateV.ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = DateTime.ParseExact(dateS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim DateString As String = dateS '"20130513"
                    Dim TheDate As DateTime = DateTime.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim year As Integer = 0
                    Dim month As Integer = 0
                    Dim day As Integer = 0
                    Dim BD As String = Nothing
                    If TheDate < DateTime.Now Then
                        Dim span As TimeSpan = DateTime.Now - TheDate
                        ' The elapsed TimeSpan becomes a DateTime counted from 1 January of year
                        ' 1, so each calendar part minus one gives whole years, months and days.
                        ' For example, a span of 400 days lands on 5 February of year 2, which
                        ' reads as 1 year, 1 month and 4 days.
                        Dim dt As New DateTime(span.Ticks)
                        'There is no year 0 AD so for every time period that's completed 
                        'one year will have passed  for example when your child turns one year old 
                        'a year has passed, when your child is 15 years old 15 full years have
                        'elapsed. This is assuming you use AD dates otherwise you will have to 
                        'adjust
                        year = dt.Year - 1
                        month = dt.Month - 1
                        day = dt.Day - 1
                        txtAGE.Text = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                        tmpAge = year.ToString
                        tmpAgeM = month.ToString
                        tmpAgeD = day.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            '----ตรวจสอบรูปภาพ-----
            If vImage = "0" Then
                ' When vImage is '0', the photo comes from files under PicPer, tried in order:
                ' PID.png, PID.jpg, CID.png, CID.jpg. If none exists, it uses man.png when SEX is
                ' '1' and woman.png otherwise. Any other vImage value reads the picture from the
                ' database through ShowImage.
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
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
            ' ShowDataPID is called last because it reads pPID, which is set near the top of this
            ' method.
            ShowDataPID()
        Else
            cmdAdd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the photo blob stored in m_image_person for the CID shown in txtCID, using only the
    ''' first row. If the bytes cannot be turned into an image, the exception is dropped and
    ''' PictureBox1 keeps what it showed before. With no row, the generic picture is chosen by
    ''' comparing tmpSex with '1'.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsImg As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")

        If dsImg.Tables(0).Rows.Count > 0 Then
            Try
                Dim img As Image
                Dim imgb As Byte()
                imgb = dsImg.Tables(0).Rows(0)("IMG")
                Dim ms As New IO.MemoryStream(imgb)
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
    ''' Lists every screening row for the person in pPID, newest DATE_SERV first. The LEFT JOIN
    ''' keeps the person even without an m_ncdscreen row, and IFNULL(B.STATUS_AF,'') lets that
    ''' unmatched row pass the status '8' filter. Such a person therefore yields one row with empty
    ''' screening columns, and the counter reads 1 rather than 0.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim VisitDate As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID)", "WHERE A.PID = '" & SqlLiteral(pPID) & "' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Empties only the identity and age boxes. txtSex, the picture, the list and the shared pPID
    ''' keep their values, so callers that need those reset must overwrite them.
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
    ''' Rebuilds ListView1 from the first table of ds, one item per row, appending subitems in the
    ''' column order declared in the Load handler. Every branch of each field adds exactly one
    ''' subitem, placeholder or not, so positions never shift. Coded fields become text labels, and
    ''' readings are shown as systolic/diastolic pairs. Any exception stops the loop and shows an
    ''' Error002 message, with the rows added so far left in the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        'รายละเอียดรายบุคคล
        Dim vArray() As String = Nothing
        Dim dr As DataRow
        Dim item As ListViewItem
        Dim vName As String = ""

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For count As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                dr = ds.Tables(0).Rows(count)
                If Not IsDBNull(dr("ROWID")) Then
                    item = ListView1.Items.Add(dr.Item("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("PID")) Then
                    item.SubItems.Add(dr.Item("PID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr.Item("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' CID, and below it NAME with LNAME, are decoded inside their own Try
                        ' blocks. A value that fails to decode puts the error text in that one
                        ' cell instead of aborting the whole list.
                        item.SubItems.Add(Decode(dr.Item("CID")))
                    Catch ex As Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    vName = Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If

                Try
                    item.SubItems.Add(vName & Decode(dr.Item("NAME")) & " " & Decode(dr.Item("LNAME")))
                Catch ex As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' The birth date and age use the same year shift, CheckDate test and
                    ' tick-based age as SearchData. Both columns get empty text when CheckDate
                    ' rejects the date, which keeps the column count intact.
                    Dim dateS As String = CStr(CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    Dim dateV As DateTime = DateTime.ParseExact(dateS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(dateV.ToString("dd/MM/yyyy")) Then
                        Dim DateString As String = dateS '"20130513"
                        Dim TheDate As DateTime = DateTime.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim year As Integer = 0
                        Dim month As Integer = 0
                        Dim day As Integer = 0
                        Dim BD As String = Nothing
                        If TheDate < DateTime.Now Then
                            Dim span As TimeSpan = DateTime.Now - TheDate
                            Dim dt As New DateTime(span.Ticks)
                            'There is no year 0 AD so for every time period that's completed 
                            'one year will have passed  for example when your child turns one year old 
                            'a year has passed, when your child is 15 years old 15 full years have
                            'elapsed. This is assuming you use AD dates otherwise you will have to 
                            'adjust
                            year = dt.Year - 1
                            month = dt.Month - 1
                            day = dt.Day - 1
                            BD = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                        Else
                            BD = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(DateTime.ParseExact(dateS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(BD)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If

                '------------------
                '-----
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' DATE_SERV fills two columns: the raw value goes in the hidden column and,
                    ' when not empty, the year-shifted d MMM yyyy form goes in the screening-date
                    ' column. For example, '20240315' is parsed from '25670315'.
                    item.SubItems.Add(dr.Item("DATE_SERV"))
                    If Not dr("DATE_SERV") = "" Then
                        item.SubItems.Add(DateTime.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                    End If
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                '-----
                If Not IsDBNull(dr("SERVPLACE")) Then
                    ' The coded fields below map fixed codes to labels. A code outside the listed
                    ' ones gives the fallback text of its Else branch, and a null gives the text
                    ' of the outer Else.
                    If dr("SERVPLACE") = ("1") Then
                        item.SubItems.Add("ในหน่วยฯ")
                    ElseIf dr("SERVPLACE") = ("2") Then
                        item.SubItems.Add("นอกหน่วยฯ")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("SMOKE")) Then
                    If dr("SMOKE") = ("1") Then
                        item.SubItems.Add("ไม่สูบ")
                    ElseIf dr("SMOKE") = ("2") Then
                        item.SubItems.Add("นานๆครั้ง")
                    ElseIf dr("SMOKE") = ("3") Then
                        item.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr("SMOKE") = ("4") Then
                        item.SubItems.Add("ประจำ")
                    ElseIf dr("SMOKE") = ("9") Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("ALCOHOL")) Then
                    If dr("ALCOHOL") = ("1") Then
                        item.SubItems.Add("ไม่ดื่ม")
                    ElseIf dr("ALCOHOL") = ("2") Then
                        item.SubItems.Add("นานๆครั้ง")
                    ElseIf dr("ALCOHOL") = ("3") Then
                        item.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr("ALCOHOL") = ("4") Then
                        item.SubItems.Add("ประจำ")
                    ElseIf dr("ALCOHOL") = ("9") Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("DMFAMILY")) Then
                    If dr("DMFAMILY") = ("1") Then
                        item.SubItems.Add("มี")
                    ElseIf dr("DMFAMILY") = ("2") Then
                        item.SubItems.Add("ไม่มี")
                    ElseIf dr("DMFAMILY") = ("9") Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    item.SubItems.Add("")
                End If
                '----
                If Not IsDBNull(dr("HTFAMILY")) Then
                    If dr("HTFAMILY") = ("1") Then
                        item.SubItems.Add("มี")
                    ElseIf dr("HTFAMILY") = ("2") Then
                        item.SubItems.Add("ไม่มี")
                    ElseIf dr("HTFAMILY") = ("9") Then
                        item.SubItems.Add("ไม่ทราบ")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("WEIGHT")) Then
                    item.SubItems.Add(dr.Item("WEIGHT"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("HEIGHT")) Then
                    item.SubItems.Add(dr.Item("HEIGHT"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("WAIST_CM")) Then
                    item.SubItems.Add(dr.Item("WAIST_CM"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("SBP_1")) And Not IsDBNull(dr("DBP_1")) Then
                    ' A reading pair is shown only when both halves are present, so SBP_1 130 with
                    ' DBP_1 85 gives '130/85'. A missing half shows the not-recorded label.
                    item.SubItems.Add(dr("SBP_1") & "/" & dr("DBP_1"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("SBP_2")) And Not IsDBNull(dr("DBP_2")) Then
                    item.SubItems.Add(dr("SBP_2") & "/" & dr("DBP_2"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("BSLEVEL")) Then
                    item.SubItems.Add(dr.Item("BSLEVEL"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("BSTEST")) Then
                    If dr("BSTEST") = ("1") Then
                        item.SubItems.Add("FPG")
                    ElseIf dr("BSTEST") = ("2") Then
                        item.SubItems.Add("PG")
                    ElseIf dr("BSTEST") = ("3") Then
                        item.SubItems.Add("CFPG")
                    ElseIf dr("BSTEST") = ("4") Then
                        item.SubItems.Add("CPG")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '-----
                If Not IsDBNull(dr("PROVIDER")) Then
                    ' Provider and screening place are turned into names with one
                    ' SELECT_NAME_PROVIDER or SELECT_NAME_HOSPITAL call per row, and the place
                    ' cell shows the code followed by the name.
                    item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If Not IsDBNull(dr("SCREENPLACE")) Then
                    item.SubItems.Add(dr("SCREENPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(dr("SCREENPLACE")))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                '----
                If (item.Index Mod 2) = 0 Then
                    'color alternate rows 
                    item.BackColor = Drawing.Color.MintCream
                End If
                '----สีพิเศษสำหรับดูข้อมูลที่ Step ยังไม่สมบูรณ์ หรือ ยังไม่ใช่เจ้าบ้าน และแท็ก ไม่เจ้าบ้าน----
                If optSelect1.Checked Then
                    ' Colours are applied in sequence and the last matching rule wins. Alternate
                    ' rows get MintCream. In the first list mode, rows with a screening ROWID get
                    ' GreenYellow. Then TYPEAREA '4' gets LightPink, and finally screening rows
                    ' with STATUS_AF '0' get Orange, the same set that cmdDataError_Click lists.
                    If Not IsDBNull(dr("ROWID")) Then
                        item.BackColor = Drawing.Color.GreenYellow
                    End If
                End If
                If Not IsDBNull(dr("TYPEAREA")) Then
                    If dr("TYPEAREA") = "4" Then
                        item.BackColor = Drawing.Color.LightPink
                    End If
                End If
                If Not IsDBNull(dr("STATUS_AF_X")) Then
                    If dr("STATUS_AF_X") = "0" Then
                        item.BackColor = Drawing.Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the bulk list chosen by the option buttons and renders it through DisplayData.
    ''' optSelect1 lists people aged 15 or more today, with DISCHARGE '9' and TYPEAREA other than
    ''' '4', whether or not they have screening rows. optSelect2 lists screening rows: all of them,
    ''' or only those updated before the chosen date. optSelect3 applies the age, discharge and
    ''' type-area filters to rows where B.ROWID is null. ds is assigned only when a branch matches,
    ''' and cmdProcess_Click checks the three options before calling.
    ''' </summary>
    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        ClearData()
        Dim ds As DataSet
        '----ตรวจสอบปี คศ นำไปใช้ใน สตริง คำสั่ง-------
        Dim VisitDate As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        '------------------------
        Dim vStrVillage As String = "" '---
        ' VisitDate above turns the yyyyMMdd-style string from MySQL_Sysdate into an AD date by
        ' subtracting 543 from the year, so '25670310' becomes '20240310'. It is inserted unquoted
        ' into the age test of the first and third modes.
        Dim vStrWhere As String = "" '---
        Dim byDateServ As String

        ' The village filter is prepared twice. vStrVillage starts with AND, for queries that
        ' already have a WHERE; vStrWhere starts with WHERE, for the one query that has none.
        ' cboVillage.SelectedValue is concatenated into the SQL as it stands.
        If chkVill.Checked = True Then '--เงื่อนไข ตามหมู่บ้าน ค้นหาตามหมู่บ้าน
            vStrVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            vStrWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        End If

        If optSelect1.Checked = True Then



            ' The age test subtracts birth year from visit year, and subtracts one more when the
            ' visit's month-day sorts before the birthday's. For example, visit 20240310 with
            ' BIRTH 20090415 gives 2024 - 2009 - 1 = 14, so that person is left out; with BIRTH
            ' 20090301 the result is 15 and the person is listed.
            ds = Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND ((DATE_FORMAT(" & VisitDate & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & VisitDate & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 15 ) AND DISCHARGE = '9' AND TYPEAREA <> '4' " & vStrVillage & " ORDER BY NAME,LNAME ")
        ElseIf optSelect2.Checked Then
            If RadioButton1.Checked Then
                ds = Lc_Business.SELECT_TABLE("B.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA", "m_ncdscreen A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", "  " & vStrWhere & "   ORDER BY BIRTH,NAME,LNAME ")
            ElseIf RadioButton2.Checked Then
                ' The date box is parsed with CDate, reformatted as yyyyMMdd, and its year lowered
                ' by 543, so it compares as a string with the first eight characters of D_UPDATE.
                ' For example, a text yielding '25670315' becomes '20240315', and only rows
                ' updated before that day are kept.
                byDateServ = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                byDateServ = (CDbl(byDateServ.ToString.Substring(0, 4)) - 543) & byDateServ.ToString.Substring(4, 4)
                ds = Lc_Business.SELECT_TABLE("B.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA", "m_ncdscreen A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", " WHERE  SUBSTR(A.D_UPDATE,1,8) < '" & byDateServ & "'  " & vStrVillage & " ORDER BY BIRTH,NAME,LNAME ")
            End If
        ElseIf optSelect3.Checked Then '--ยังไม่บันทึกใน แฟ้ม ncdscreen
            ds = Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA", "m_ncdscreen A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", "WHERE B.ROWID IS NULL AND (A.STATUS_AF <> '8') AND ((DATE_FORMAT(" & VisitDate & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & VisitDate & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) AND DISCHARGE = '9' AND TYPEAREA <> '4' " & vStrVillage & "  ORDER BY NAME,LNAME ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enter in the picker copies its date into txtDATE_SERV as dd/MM/yyyy. After any key, a
    ''' non-blank date box switches the second-mode filter to RadioButton2.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try
        If Not txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then

            RadioButton2.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Leaving the picker and changing its value both copy the date and select RadioButton2.
    ''' Because the copied text is never blank, simply moving focus away from the picker turns on
    ''' the date filter.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        If Not txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            RadioButton2.Checked = True
        End If
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        If Not txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            RadioButton2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Validation before ShowData: one of the three list types must be chosen, and the date filter
    ''' needs a date with content beyond slashes and mask underscores.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        If optSelect1.Checked = False And optSelect2.Checked = False And optSelect3.Checked = False Then
            MessageBox.Show("กรุณาเลือกประเภทรายชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If RadioButton2.Checked Then
            If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
                MessageBox.Show("กำหนดวันที่ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ShowData()
    End Sub

    ''' <summary>
    ''' Only reveals DateTimePicker1; the date reaches txtDATE_SERV through the picker's own
    ''' handlers.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(sender As Object, e As EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Reads the selected row's hidden columns into the shared nROWID, nNAME and nAGE and into
    ''' tmpPID. With several rows selected the last one wins, and with none the previous values
    ''' stay. cmdEdit is enabled only when the row carries a screening ROWID. The person is then
    ''' reloaded through SearchData, which calls ShowDataPID, so clicking a row of a bulk list
    ''' replaces the list with that person's own screening history.
    ''' </summary>
    Private Sub ListView1Action()
        Dim lvItem As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1

            lvItem = ListView1.SelectedItems(i)

            nROWID = lvItem.SubItems(0).Text
            nNAME = lvItem.SubItems(4).Text
            nAGE = lvItem.SubItems(6).Text
            tmpPID = lvItem.SubItems(1).Text

        Next

        If Not nROWID = "" Then
            cmdEdit.Enabled = True
        Else
            cmdEdit.Enabled = False
        End If


        '-----Show Data
        If Not tmpPID = "" Then
            txtPID.Text = tmpPID
            Try
                Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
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

            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the row picked earlier, then refreshes the person's list from
    ''' pPID. Because nROWID is cleared and cmdEdit disabled afterwards, another row must be clicked
    ''' before the next edit.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim f As New frmNcdScreenPPEdit
        f.ShowDialog()
        ShowDataPID()
        nROWID = ""
        '---------------------
        cmdEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the same dialog as cmdEdit but leaves nROWID as it is: empty after cmdEdit_Click or a
    ''' double-click, and holding that row's id after a single click. The list is refreshed from
    ''' pPID when the dialog closes.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim f As New frmNcdScreenPPEdit
        f.ShowDialog()
        ShowDataPID()
    End Sub

    ''' <summary>
    ''' Runs the click handling first so the shared row values and the person are loaded, then opens
    ''' the edit dialog whether or not cmdEdit would have been enabled.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        Dim f As New frmNcdScreenPPEdit
        f.ShowDialog()
        ShowDataPID()
        nROWID = ""
        '---------------------
        cmdEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' The first and third list types do not use the date filter, so selecting either one forces
    ''' RadioButton1 and disables and hides every date control.
    ''' </summary>
    Private Sub optSelect1_Click(sender As Object, e As EventArgs) Handles optSelect1.Click
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton2.Enabled = False
        txtDATE_SERV.Enabled = False
        cmdDATE_SERV.Enabled = False
        DateTimePicker1.Visible = False
    End Sub

    ''' <summary>
    ''' The second type re-enables the date controls but leaves RadioButton1 or RadioButton2 as the
    ''' user last set them.
    ''' </summary>
    Private Sub optSelect2_Click(sender As Object, e As EventArgs) Handles optSelect2.Click
        RadioButton2.Enabled = True
        txtDATE_SERV.Enabled = True
        cmdDATE_SERV.Enabled = True
    End Sub

    Private Sub optSelect3_Click(sender As Object, e As EventArgs) Handles optSelect3.Click
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton2.Enabled = False
        txtDATE_SERV.Enabled = False
        cmdDATE_SERV.Enabled = False
        DateTimePicker1.Visible = False
    End Sub

    ''' <summary>
    ''' Lists screening rows whose STATUS_AF is '0'. LEFT JOINs to person and home keep a screening
    ''' row even without a matching person or home, and DisplayData paints these rows orange.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE", "m_ncdscreen A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE A.STATUS_AF = '0' ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' After the home-based picker closes, a non-empty pPID is loaded through the one-row lookup.
    ''' pPID is not cleared first, so if the dialog leaves it unchanged, the person loaded last is
    ''' shown again.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim f As New frmSearchPersonFromHome
        f.ShowDialog()

        If Not pPID = "" Then
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(pPID) & "' AND STATUS_AF <> '8' ")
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
        Else

        End If


    End Sub

    ''' <summary>
    ''' Stores the current PID in pPID before opening frmPersonAdd; this form is not refreshed when
    ''' that dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        '----------ก่อนเปิด ให้เก็บข้อมูล PID ก่อน-------------
        pPID = txtPID.Text
        '-----------------------------------------------------
        Dim f As New frmPersonAdd
        f.ShowDialog()
    End Sub
    '-----ข้อมูลสุขภาพ---------------------
    Private Sub cmdHealthStatus_Click(sender As Object, e As EventArgs) Handles cmdHealthStatus.Click
        ' The health dialog needs a loaded person: an empty PID box stops with a message, and
        ' otherwise the PID is placed in pPID before the dialog opens.
        Dim fPerson As frmPersonHealth
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK)
            Exit Sub
        Else
            pPID = txtPID.Text
            fPerson = New frmPersonHealth
            fPerson.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' After frmNCD_OUT closes, a non-empty pPID is copied into txtPID and loaded with the same
    ''' one-row lookup used by the search boxes. pPID is not reset before the dialog, so an
    ''' unchanged value reloads the person last shown.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '--ตรวจสอบข้อมูลคัดกรองจากบุคคลอื่น------------
        Dim f1 As New frmNCD_OUT
        f1.ShowDialog()
        '------หลังจากปิดฟอร์ม

        If Not pPID = "" Then
            txtPID.Text = pPID
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ClearData()
            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' Same reload as Button1_Click, but pPID is first set to the current PID. Closing
    ''' frmNcdscreenOut without changing it therefore reloads the person already on screen, and an
    ''' empty PID box skips the reload.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        pPID = txtPID.Text
        '--ตรวจสอบข้อมูลคัดกรองจากบุคคลอื่น------------
        Dim f1 As New frmNcdscreenOut
        f1.ShowDialog()
        '------หลังจากปิดฟอร์ม

        If Not pPID = "" Then
            txtPID.Text = pPID
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlLiteral(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ClearData()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted MySQL literal by doubling backslashes and single quotes;
    ''' Nothing becomes an empty string. For example, a'b\c becomes a''b\\c. CID lookups use Encode
    ''' instead, and SearchData inserts tmpCID with neither.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
