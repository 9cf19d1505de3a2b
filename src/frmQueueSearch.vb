' Lets a user pick a patient from one day's service queue and shows the matches as a detail list
' or as a photo gallery. The queue can be filtered by service date, clinic and queue status, and
' optionally by provider. Load fills the clinic and provider combos, restores the last filters
' from qClinic and qProvider, and loads the list. Every later filter change also goes through
' ShowData, which builds the WHERE clause and hands the rows to DisplayData. DisplayData fills
' ListView1 and adds a picture tile to Panel5 for each row, moving the shared XLocation/YLocation
' cursor as it goes. Choosing a row or a tile writes the selection into qSEQ (and, for list rows,
' also qQueue, pPID and sSEQ) and closes the form; the speak buttons open frmSpeak with qSpeak
' set.
Imports MySql.Data.MySqlClient
Imports System.IO

Public Class frmQueueSearch

    Private Sub frmQueueSearch_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The two substrings join back into the first 14 characters of MySQL_Sysdate, which are
        ' read as yyyyMMddHHmmss and rewritten as dd/MM/yyyy in the current culture. ShowData
        ' later reads this text back with CDate, so it must stay in a form CDate accepts.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        With ListView1
            .Columns.Add("", 25, HorizontalAlignment.Center)
            ' Zero-width columns (QSEQ here, sex below) are hidden but still hold values;
            ' ListView1Action reads QSEQ from subitem 1.
            .Columns.Add("QSEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับที่", 60, HorizontalAlignment.Center)
            .Columns.Add("ส่งให้ผู้ให้บริการ", 120, HorizontalAlignment.Left)
            .Columns.Add("PID", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 60, HorizontalAlignment.Center)
            .Columns.Add("หายใจ", 60, HorizontalAlignment.Center)
            ' The column order must match the order in which DisplayData adds subitems and the
            ' indices ListView1Action reads: 1 SEQ, 2 queue number, 4 PID and 13 SEQ_SERVICE.
            .Columns.Add("sSEQ", 100, HorizontalAlignment.Center)


        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Panel5 holds the photo gallery; it starts hidden, so the list shows until RadioButton2
        ' is clicked.
        Panel5.Visible = False


        ' Each clinic is shown as its description followed by its sub-description in parentheses
        ' ('-' when the sub-description is null), and is keyed by CLINIC_CODE.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(CLINIC_DESC,'(',IFNULL(CLINIC_SUB_DESC,'-'),')') AS CLINIC_DESC,CLINIC_CODE", "l_clinic_hosp", "ORDER BY CLINIC_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboCILNIC
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLINIC_DESC"
                .ValueMember = "CLINIC_CODE"
            End With
            ' An empty qClinic means no clinic has been chosen yet, so the first clinic becomes
            ' the filter and is stored. Otherwise the stored clinic is put back into both the text
            ' box and the combo.
            If qClinic = "" Then
                cboCILNIC.SelectedIndex = 0
                txtCLINIC.Text = cboCILNIC.SelectedValue
                qClinic = txtCLINIC.Text
            Else
                txtCLINIC.Text = qClinic
                cboCILNIC.SelectedValue = txtCLINIC.Text
            End If
        End If


        ' Only providers with STATUS '1' are listed, labelled 'code : prename name surname'; a
        ' missing prename joins as an empty string.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If (ds2.Tables(0).Rows.Count > 0) Then
            With Me.cboPROVIDER
                .DataSource = ds2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' A non-empty qProvider restores the provider filter: ticking CheckBox1 makes ShowData add
        ' the PROVIDER condition.
        If Not qProvider = "" Then
            CheckBox1.Checked = True
            txtPROVIDER.Text = qProvider
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If

        ShowData()


    End Sub
    ''' <summary>
    ''' Builds the queue query for the date in txtDATE_SERV and the chosen status. It then either
    ''' fills both views through DisplayData or clears the list and shows a zero count.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet = Nothing
        Dim sWhere As String = ""

        If CheckBox1.Checked = True Then
            sWhere = " AND PROVIDER = '" & MySqlHelper.EscapeString(txtPROVIDER.Text) & "'"
        End If

        ' CDate reads the dd/MM/yyyy text in the current culture, and subtracting 543 turns a
        ' Buddhist-era year into the Gregorian year used for DATE_SERV. For example, 15/03/2567
        ' gives 25670315, then 2024 & 0315 gives 20240315.
        Dim iDate As Date = CDate(txtDATE_SERV.Text)
        Dim sDate As String = iDate.ToString("yyyyMMdd")
        sDate = (CDbl(sDate.ToString.Substring(0, 4)) - 543) & sDate.ToString.Substring(4, 4)

        ' RadioButton4 lists status '0' and RadioButton3 lists status '1', both for the selected
        ' clinic; RadioButton5 lists status '8' across every clinic. A queue row with a null
        ' CLINIC counts as clinic '00000'. Rows sort by QNOW descending with null treated as 0,
        ' then by QNO numerically through QNO+0, so '10' follows '9'.
        If RadioButton4.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & sDate & "' AND STATUS = '0' AND IFNULL(CLINIC,'00000') = '" & txtCLINIC.Text & "'" & sWhere & "  ORDER BY IFNULL(QNOW,0) DESC,QNO+0 ")
        ElseIf RadioButton3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & sDate & "' AND STATUS = '1' AND IFNULL(CLINIC,'00000') = '" & txtCLINIC.Text & "' " & sWhere & "   ORDER BY IFNULL(QNOW,0) DESC,QNO+0 ")
        ElseIf RadioButton5.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & sDate & "' AND STATUS = '8' " & sWhere & "  ORDER BY IFNULL(QNOW,0) DESC ")
        End If


        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count label reads 'จำนวน n คน' (n persons), with thousands separators from the
            ' #,##0 format.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If


    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per queue record and adds a matching gallery tile for each
    ''' record. The tile cursor is reset first, so the layout starts at the panel's top-left corner.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim sPrefix() As String = Nothing
        Dim dr As DataRow

        Dim li As ListViewItem
        Dim pPrename As String = ""
        Dim pName As String = ""
        Dim pPID As String = ""
        Dim pCID As String = ""

        ' Tiles are 100x120 and start 25 pixels in from the panel's corner; DrawPictureBox and
        ' DrawPictureBox2 advance this cursor.
        XLocation = 25
        YLocation = 25
        PicWidth = 100
        PicHeight = 120
        ' ImageList1 supplies the row icons that are chosen from TIME_SERV below.
        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added; EndUpdate after the loop
            ' redraws the list once.
            ListView1.BeginUpdate()


            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)


                ' TIME_SERV '1' to '7' maps to image index 0 to 6, so '5' gives index 4. Any other
                ' value uses index 0, and a null TIME_SERV adds the row with no icon.
                If Not IsDBNull(dr.Item("TIME_SERV")) Then
                    If dr.Item("TIME_SERV") = "7" Then
                        li = ListView1.Items.Add("", 6)
                    ElseIf dr.Item("TIME_SERV") = "6" Then
                        li = ListView1.Items.Add("", 5)
                    ElseIf dr.Item("TIME_SERV") = "5" Then
                        li = ListView1.Items.Add("", 4)
                    ElseIf dr.Item("TIME_SERV") = "4" Then
                        li = ListView1.Items.Add("", 3)
                    ElseIf dr.Item("TIME_SERV") = "3" Then
                        li = ListView1.Items.Add("", 2)
                    ElseIf dr.Item("TIME_SERV") = "2" Then
                        li = ListView1.Items.Add("", 1)
                    ElseIf dr.Item("TIME_SERV") = "1" Then
                        li = ListView1.Items.Add("", 0)
                    Else
                        li = ListView1.Items.Add("", 0)
                    End If
                Else
                    li = ListView1.Items.Add("")
                End If

                If Not dr.Item("SEQ") = "" Then
                    li.SubItems.Add(dr.Item("SEQ"))
                Else
                    li.SubItems.Add("")
                End If

                If Not dr.Item("QNO") = "" Then
                    li.SubItems.Add(dr.Item("QNO"))
                Else
                    li.SubItems.Add("")
                End If

                ' An empty PROVIDER shows 'ทุกคน' (everyone) in the send-to column; otherwise the
                ' provider code is looked up as a name.
                If Not dr.Item("PROVIDER") = "" Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    li.SubItems.Add("ทุกคน")
                End If

                If Not dr.Item("PID") = "" Then
                    li.SubItems.Add(dr.Item("PID"))
                    pPID = dr.Item("PID")
                Else
                    li.SubItems.Add("")
                End If

                ' The PRENAME code is looked up as a title that prefixes the displayed name.
                If Not IsDBNull(dr.Item("PRENAME")) Then
                    pPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If

                ' NAME and LNAME are stored encoded and are decoded per row. If decoding fails,
                ' the name cell shows 'มีข้อผิดพลาด!!!' (error) and pName stays empty, so the tile
                ' label is blank, and the loop carries on.
                Try
                    li.SubItems.Add(pPrename & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")))
                    ' pName, with the PID in parentheses, becomes the gallery tile's label and
                    ' tooltip.
                    pName = pPrename & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")) & " (" & dr.Item("PID") & ")"
                Catch ex As Exception
                    li.SubItems.Add("มีข้อผิดพลาด!!!")
                    pName = ""
                End Try


                ' SEX '1' shows ชาย (male); every other value shows หญิง (female).
                If dr.Item("SEX") = "1" Then
                    li.SubItems.Add("ชาย")
                Else
                    li.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr.Item("BIRTH")) Then
                    li.SubItems.Add("ไม่มีข้อมูล")
                    li.SubItems.Add("")
                Else
                    If Not dr.Item("BIRTH") = "" Then
                        ' BIRTH is a yyyyMMdd string with a Gregorian year. Adding 543 gives the
                        ' Buddhist-era form that is parsed in the current culture, so 19900115
                        ' becomes 25330115.
                        Dim tmp_str As String = (CDbl(dr.Item("BIRTH").ToString.Substring(0, 4)) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)
                        Dim tmpDate As Date = Date.ParseExact(tmp_str, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' An age is shown only for a date that ModEnCrypt.CheckDate accepts in
                        ' dd/MM/yyyy form; otherwise the age cell is empty.
                        If ModEnCrypt.CheckDate(tmpDate.ToString("dd/MM/yyyy")) Then
                            Dim iDate As Date = Date.ParseExact(tmp_str, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim tDate As Date
                            Dim tDateDiff As TimeSpan
                            Dim pYear As Integer = 0
                            Dim pMonth As Integer = 0
                            Dim pDay As Integer = 0
                            Dim p_BD As String = Nothing

                            ' A birth date that is not before now shows 'วันเดือนปีเกิดไม่ถูกต้อง'
                            ' (invalid birth date) instead of an age.
                            If iDate < Date.Now Then


                                ' The elapsed TimeSpan becomes a Date counted from 1 January of
                                ' year 1, so Year-1, Month-1 and Day-1 read as elapsed years,
                                ' months and days. For example, 400 days lands on 5 February of
                                ' year 2, giving 1 ปี 1 เดือน 4 วัน. Month lengths come from that
                                ' early calendar, not from the birth date.
                                tDateDiff = Date.Now - iDate
                                tDate = New Date(tDateDiff.Ticks)
                                pYear = tDate.Year - 1
                                pMonth = tDate.Month - 1
                                pDay = tDate.Day - 1
                                p_BD = pYear.ToString & " ปี " & pMonth.ToString & " เดือน " & pDay.ToString & " วัน "
                            Else

                                p_BD = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            li.SubItems.Add(p_BD)
                        Else
                            li.SubItems.Add("")
                        End If

                    Else
                        li.SubItems.Add("")
                    End If
                End If




                If Not dr.Item("CHIEFCOMP") = "" Then
                    li.SubItems.Add(dr.Item("CHIEFCOMP"))
                Else
                    li.SubItems.Add("")
                End If

                If Not dr.Item("BTEMP") = "" Then
                    li.SubItems.Add(dr.Item("BTEMP"))
                Else
                    li.SubItems.Add("")
                End If
                ' Blood pressure shows as SBP/DBP, for example 120/80, only when both parts are
                ' non-empty.
                If dr.Item("SBP") <> "" And dr.Item("DBP") <> "" Then
                    li.SubItems.Add(dr.Item("SBP") & "/" & dr.Item("DBP"))
                Else
                    li.SubItems.Add("")
                End If
                If Not dr.Item("PR") = "" Then
                    li.SubItems.Add(dr.Item("PR"))
                Else
                    li.SubItems.Add("")
                End If
                If Not dr.Item("RR") = "" Then
                    li.SubItems.Add(dr.Item("RR"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("SEQ_SERVICE")) Then
                    li.SubItems.Add(dr.Item("SEQ_SERVICE"))
                Else
                    li.SubItems.Add("")
                End If

                ' li.Index is the row's position just after Add, so rows 0, 2, 4 and so on get a
                ' MintCream background.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If

                ' The decoded CID identifies the person's photo. If decoding fails, pCID becomes
                ' 'x' and an error cell is appended after the visible columns.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        pCID = ModEnCrypt.Decode(dr.Item("CID"))
                    Catch ex As Exception
                        li.SubItems.Add("มีข้อผิดพลาด!!!")
                        pCID = "x"
                    End Try

                Else
                    li.SubItems.Add("-")
                End If


                ' When vImage is '0', the photo is loaded from the file PicPer & CID & '.jpg'; any
                ' other value reads the IMG blob from m_image_person by CID. Either way, a missing
                ' photo falls back to man.png for SEX '1' and woman.png otherwise.
                If vImage = "0" Then
                    If System.IO.File.Exists(PicPer & pCID & ".jpg") Then
                        DrawPictureBox(PicPer & pCID & ".jpg", dr.Item("SEQ"), pName)
                    Else
                        If dr.Item("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", dr.Item("SEQ"), pName)
                        Else
                            DrawPictureBox(PicPer & "woman.png", dr.Item("SEQ"), pName)
                        End If
                    End If
                Else
                    Dim ds_img As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & pCID & "'")
                    If ds_img.Tables(0).Rows.Count > 0 Then
                        ' The IMG column is cast to a byte array and decoded into an Image through
                        ' a MemoryStream. The stream is left open because Image.FromStream needs
                        ' it for as long as the image is used.
                        Dim bytes() As Byte = CType(ds_img.Tables(0).Rows(0).Item("IMG"), Byte())
                        Dim memStream As New System.IO.MemoryStream(bytes)
                        Dim _Image As System.Drawing.Image = System.Drawing.Image.FromStream(memStream)

                        DrawPictureBox2(_Image, dr.Item("SEQ"), pName)
                    Else
                        If dr.Item("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", dr.Item("SEQ"), pName)
                        Else
                            DrawPictureBox(PicPer & "woman.png", dr.Item("SEQ"), pName)
                        End If
                    End If
                End If


            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception stops the remaining rows and shows the message with the last PID read,
            ' which points to the row involved.
            MessageBox.Show(ex.Message & pPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Copies the selected row's hidden SEQ (subitem 1), queue number (2), PID (4) and SEQ_SERVICE
    ''' (13) into qSEQ, qQueue, pPID and sSEQ. With several rows selected the last one wins; with
    ''' none selected nothing changes.
    ''' </summary>
    Private Sub ListView1Action()

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems(i)
            qSEQ = li.SubItems(1).Text
            qQueue = li.SubItems(2).Text
            pPID = li.SubItems(4).Text
            sSEQ = li.SubItems(13).Text
        Next
    End Sub
#Region "วันที่รับบริการ"
    ''' <summary>
    ''' Shows DateTimePicker1; its handlers below copy the picked date into txtDATE_SERV as
    ''' dd/MM/yyyy and reload the list.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(sender As Object, e As EventArgs) Handles cmdDDISCHARGE.Click
        DateTimePicker1.Visible = True
    End Sub
    ''' <summary>
    ''' Enter reloads with the typed date; exceptions, such as text CDate cannot read, are caught,
    ''' so the key press then has no effect.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ShowData()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

    ''' <summary>
    ''' Each change in the picker reloads the list, and leaving the picker or pressing Enter reloads
    ''' it again with the same date.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub
#End Region
#Region "แสดงรายชื่อ แสดงรูปภาพ"
    ''' <summary>
    ''' RadioButton1 shows the list by hiding the gallery panel; RadioButton2 shows the gallery on
    ''' top of it.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Panel5.Visible = False
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Panel5.Visible = True
    End Sub

    ''' <summary>
    ''' x numbers the gallery labels: each tile names its label 'Label' &amp; (x+100), so with x
    ''' starting at 5 the first label is Label105.
    ''' </summary>
    Private x As Integer = 5
    Private imgThumb As Image = Nothing

    Dim tmpPrefix As String = ""
    Dim tmpSubfix As String = ""

    ''' <summary>
    ''' These hold the tile size and the next tile's top-left position, shared by DisplayData and
    ''' both DrawPictureBox methods.
    ''' </summary>
    Private PicWidth As Integer
    Private PicHeight As Integer
    Private XLocation As Integer
    Private YLocation As Integer

    ''' <summary>
    ''' Resets x and gathers the .jpg, .bmp, .png and .gif files of one fixed folder into a single
    ''' array.
    ''' </summary>
    Private Sub CreateGallery()
        x = 0
        Dim di As New IO.DirectoryInfo("D:\PersonPic2\")
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.jpg").Concat(di.GetFiles("*.bmp")).Concat(di.GetFiles("*.png")).Concat(di.GetFiles("*.gif")).ToArray() ' Execute a GetFiles() and store the result in an Array, and best of all we combine
        ' different searches for different files, thus concating the results
        Dim iFile As IO.FileInfo

        For Each iFile In aryFi
        Next iFile

    End Sub

    ''' <summary>
    ''' Adds one picture tile with a label beneath it at the current cursor, then moves the cursor
    ''' right by the width plus a 30-pixel gap. It wraps to a new row when the next tile would reach
    ''' the panel's right edge. With a 600-pixel panel, tiles sit at x 25, 155, 285 and 415; the
    ''' cursor then reaches 545, and since 545+100 ≥ 600 it wraps to x 25 and y 175.
    ''' </summary>
    Private Sub DrawPictureBox(_filename As String, _displayname As String, person_name As String)
        Dim PB As New PictureBox
        Dim LB As New Label

        PB.Location = New Point(XLocation, YLocation)
        LB.Location = New Point(XLocation, YLocation + 120)
        XLocation = XLocation + PicWidth + 30

        If XLocation + PicWidth >= Panel5.Width Then
            XLocation = 25
            YLocation = YLocation + PicHeight + 30
        End If

        ' The PictureBox is named with the row's SEQ; Pic1_MouseClick returns that name as qSEQ.
        PB.Name = _displayname
        LB.Name = "Label" & (x + 100).ToString
        x = x + 1

        PB.Size = New Size(PicWidth, PicHeight)
        LB.Size = New Size(130, 30)

        PB.TabIndex = 0
        PB.TabStop = False

        PB.BorderStyle = BorderStyle.Fixed3D
        ToolTip1.SetToolTip(PB, person_name)

        Panel5.Controls.Add(PB)
        Panel5.Controls.Add(LB)

        ' Image.FromFile throws on a missing or unreadable file; because this runs inside
        ' DisplayData's loop, that handler reports it.
        PB.Image = Image.FromFile(_filename)
        LB.Text = person_name

        PB.SizeMode = PictureBoxSizeMode.StretchImage

        AddHandler PB.MouseEnter, AddressOf Pic1_MouseEnter
        AddHandler PB.MouseLeave, AddressOf Pic1_MouseLeave
        AddHandler LB.MouseClick, AddressOf La1_MouseClick
        AddHandler PB.MouseClick, AddressOf Pic1_MouseClick

    End Sub

    ''' <summary>
    ''' Uses the same layout and handlers as DrawPictureBox, but takes an Image already decoded from
    ''' the database instead of a file path.
    ''' </summary>
    Private Sub DrawPictureBox2(_filename As Image, _displayname As String, person_name As String)
        Dim PB As New PictureBox
        Dim LB As New Label

        PB.Location = New Point(XLocation, YLocation)
        LB.Location = New Point(XLocation, YLocation + 120)
        XLocation = XLocation + PicWidth + 30

        If XLocation + PicWidth >= Panel5.Width Then
            XLocation = 25
            YLocation = YLocation + PicHeight + 30
        End If

        PB.Name = _displayname
        LB.Name = "Label" & (x + 100).ToString
        x = x + 1

        PB.Size = New Size(PicWidth, PicHeight)
        LB.Size = New Size(130, 30)

        PB.TabIndex = 0
        PB.TabStop = False

        PB.BorderStyle = BorderStyle.Fixed3D
        ToolTip1.SetToolTip(PB, person_name)

        Panel5.Controls.Add(PB)
        Panel5.Controls.Add(LB)

        PB.Image = _filename
        LB.Text = person_name

        PB.SizeMode = PictureBoxSizeMode.StretchImage

        AddHandler PB.MouseEnter, AddressOf Pic1_MouseEnter
        AddHandler PB.MouseLeave, AddressOf Pic1_MouseLeave
        AddHandler LB.MouseClick, AddressOf La1_MouseClick
        AddHandler PB.MouseClick, AddressOf Pic1_MouseClick

    End Sub

    Private Sub RemoveControls()
        Do
            For Each C As Control In Controls
                If TypeOf C Is PictureBox Then
                    Controls.Remove(C)
                End If
            Next
        Loop While Controls.Count > 0
    End Sub

    ''' <summary>
    ''' Hovering swaps the tile border to FixedSingle and leaving restores Fixed3D, which highlights
    ''' the tile under the pointer.
    ''' </summary>
    Private Sub Pic1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sysPic As PictureBox
        sysPic = DirectCast(sender, PictureBox)
        sysPic.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub Pic1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sysPic As PictureBox
        sysPic = DirectCast(sender, PictureBox)
        sysPic.BorderStyle = BorderStyle.Fixed3D
    End Sub


    ''' <summary>
    ''' Clicking a tile returns its SEQ through qSEQ and closes the form; unlike the list path,
    ''' qQueue, pPID and sSEQ are not set here.
    ''' </summary>
    Private Sub Pic1_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sysPic As PictureBox
        sysPic = DirectCast(sender, PictureBox)

        sysPic.BorderStyle = BorderStyle.Fixed3D
        qSEQ = sysPic.Name
        Me.Close()
    End Sub

    Private Sub La1_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sysLabel As Label
        sysLabel = DirectCast(sender, Label)
    End Sub

#End Region

#Region "Clinic"
    ''' <summary>
    ''' On Enter, a clinic code that ModEnCrypt.CheckClinic accepts updates the combo, stores
    ''' qClinic and reloads. A rejected code shows a clinic-entry error, and an exception shows a
    ''' number-entry error.
    ''' </summary>
    Private Sub txtCLINIC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCLINIC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckClinic(txtCLINIC.Text) Then
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                        qClinic = txtCLINIC.Text

                        ShowData()
                    Else
                        MessageBox.Show("บันทึกคลินิกไม่ถูกต้องไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picking a clinic in the combo copies its code to the text box and to qClinic, keeping all
    ''' three in step, and reloads.
    ''' </summary>
    Private Sub cboCILNIC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCILNIC.SelectionChangeCommitted
        txtCLINIC.Text = cboCILNIC.SelectedValue
        qClinic = txtCLINIC.Text

        ShowData()
    End Sub
#End Region

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        ShowData()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        ShowData()
    End Sub
    ''' <summary>
    ''' Searches as the user types: once the box has at least one character, it matches rows whose
    ''' PID contains the text or whose HN starts with it. KeyDown fires before the pressed key
    ''' reaches Text, so the search uses the earlier text. RadioButton4 searches status '0' and any
    ''' other choice searches status '1'; the provider filter is not applied here.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If TextBox1.Text.Length >= 1 Then

            Dim ds As DataSet = Nothing
            Dim iDate As Date = CDate(txtDATE_SERV.Text)
            Dim sDate As String = iDate.ToString("yyyyMMdd")
            sDate = (CDbl(sDate.ToString.Substring(0, 4)) - 543) & sDate.ToString.Substring(4, 4)

            If RadioButton4.Checked = True Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & sDate & "' AND STATUS = '0' AND IFNULL(CLINIC,'00000') = '" & txtCLINIC.Text & "' AND (A.PID LIKE '%" & MySqlHelper.EscapeString(TextBox1.Text) & "%' OR A.HN LIKE '" & MySqlHelper.EscapeString(TextBox1.Text) & "%' ) " & " ORDER BY IFNULL(QNOW,0) DESC,QNO+0 ")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & sDate & "' AND STATUS = '1' AND IFNULL(CLINIC,'00000') = '" & txtCLINIC.Text & "' AND (A.PID LIKE '%" & MySqlHelper.EscapeString(TextBox1.Text) & "%' OR A.HN LIKE '" & MySqlHelper.EscapeString(TextBox1.Text) & "%' ) " & " ORDER BY IFNULL(QNOW,0) DESC,QNO+0 ")
            End If

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If
        End If
    End Sub

    Private Sub RadioButton5_Click(sender As Object, e As EventArgs) Handles RadioButton5.Click
        ShowData()
    End Sub
#Region "Provider"
    ''' <summary>
    ''' Ticking the box filters by vPROVIDER_ID and syncs the text box, combo and qProvider.
    ''' Unticking clears the filter so every provider's queue shows. Either way the list reloads.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
            qProvider = txtPROVIDER.Text
        Else
            txtPROVIDER.Text = ""
            qProvider = ""
        End If
        ShowData()
    End Sub


    ''' <summary>
    ''' On Enter, a provider code that ModEnCrypt.CheckPROVIDER accepts updates the combo and
    ''' qProvider and reloads. Otherwise an error shows and the text is selected for retyping.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        qProvider = txtPROVIDER.Text

                        ShowData()
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Return
                    End If

                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Leaving the box validates in the same way but does not reload; ShowData uses the text box
    ''' only while CheckBox1 is ticked.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
            qProvider = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Copies the chosen provider code into the text box and qProvider, then reloads.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        qProvider = txtPROVIDER.Text

        ShowData()
    End Sub
#End Region
    ''' <summary>
    ''' A single click only records the selection; the form stays open so the speak buttons can use
    ''' it.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Double-click records the selection and closes the form. In the status '1' view
    ''' (RadioButton3), qSEQ is cleared, so only qQueue, pPID and sSEQ carry the choice.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        If RadioButton3.Checked = True Then
            qSEQ = ""
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Button2 behaves like a double-click on the selected row.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ListView1Action()
        If RadioButton3.Checked = True Then
            qSEQ = ""
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens frmSpeak modally with qSpeak '1' once a row has set pPID; Button3 does the same with
    ''' qSpeak '2' when qQueue is set.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        qSpeak = "1"
        If pPID <> "" Then

            Dim fSpeak As New frmSpeak
            fSpeak.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Skips empty text and text that already has TTS/&lt;text&gt;.mp3 under the current directory.
    ''' Otherwise it requests a response from a web endpoint, creates the TTS folder if needed and
    ''' copies the response bytes into that file, so each phrase is fetched only once.
    ''' </summary>
    Private Sub SaySomething(ByVal TTS As String)

        If Not TTS = "" Then

            If Not System.IO.File.Exists(System.Environment.CurrentDirectory.ToString & "/TTS/" & TTS & ".mp3") Then 'Check For Files Existence

                Dim VReq As System.Net.HttpWebRequest = Net.WebRequest.Create("https://www.google.com/speech-api/v2/recognize?output=json&lang=ru-RU&key=myKey")  'Creating Link Object Requests
                Dim VResp As System.Net.HttpWebResponse = VReq.GetResponse() 'Get Response From Google
                Dim VStream As IO.Stream = VResp.GetResponseStream 'Create Response Stream
                Dim VReader As New IO.StreamReader(VStream, System.Text.Encoding.UTF8) 'Create Stream Reader
                If Not System.IO.Directory.Exists(System.Environment.CurrentDirectory.ToString & "/TTS") Then System.IO.Directory.CreateDirectory(System.Environment.CurrentDirectory.ToString & "/TTS")
                Dim VFileStream As New IO.FileStream(System.Environment.CurrentDirectory.ToString & "/TTS/" & TTS & ".mp3", IO.FileMode.Create) 'Save as MP3 on Disk Location
                VReader.BaseStream.CopyTo(VFileStream) 'Copy Data As MP3
                VFileStream.Close()
                VFileStream.Dispose()
                VReader.Dispose()
                VStream.Dispose()
            End If
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        qSpeak = "2"
        If qQueue <> "" Then

            Dim fSpeak As New frmSpeak
            fSpeak.ShowDialog()
        End If
    End Sub
End Class
