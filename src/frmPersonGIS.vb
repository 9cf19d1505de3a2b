' Maps the people recorded in t21_pttype on an embedded map and lets the user look up a single
' person, add them to that table or remove them, and print the map. Lookups by PID, HN, CID or
' name all end by storing the matching CID in tmpCID and calling SearchData, which fills the
' detail boxes and photo. Showdata refreshes the list, rotates the map key through Set_API_KEY and
' calls showGIS, which writes an HTML page under GIS and loads it into WebBrowser1. Module-level
' pPID, vName and vLname pass values to and from the search dialogs.
Imports System.IO
Imports Microsoft.Reporting.WinForms 'for rdlc
Imports MySql.Data.MySqlClient

Public Class frmPersonGIS
    ''' <summary>
    ''' Before SearchData runs this holds CID as stored in m_person, which is the encoded form;
    ''' SearchData then replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' PID of the ListView row last clicked; cmdDel_Click deletes exactly this PID from t21_pttype.
    ''' </summary>
    Dim tmpPID As String = ""
    ''' <summary>
    ''' Set by Enter in txtCID so the Leave that follows does not run the same lookup again. No code
    ''' in this form sets it back to False, so once Enter has been pressed later Leave events skip
    ''' their lookup too.
    ''' </summary>
    Dim tmpEnter As Boolean = False 'If True = Not Leave
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code of the loaded person ("1" or "2"); ShowImage uses it to pick the default
    ''' picture when no stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Age parts from the last SearchData, kept as strings (years, months, days).
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Key chosen by Set_API_KEY; showGIS inserts it into the map script URL, so Set_API_KEY must
    ''' run before showGIS.
    ''' </summary>
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' Holds the single table built by cmdPrintReport1_Click; its tables are cleared on each print
    ''' so index 0 is always the latest table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and Value are set through late binding in cmdPrintReport1_Click.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmPersonGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first column holds the PID at width 0, so it is hidden but still readable as
        ' SubItems(0) when a row is clicked; the second column shows the full name.
        With ListView1
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 170, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        cmdDel.Enabled = False
        ' Loading is deferred to the first timer tick so the form appears before the database and
        ' map work starts.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Resets only the detail boxes and the delete button; the picture box, tmpCID and the global
    ''' pPID keep their values.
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
        cmdDel.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter with a PID looks the person up; Enter on an empty box moves focus on to HN, so
    ''' pressing Enter walks PID, HN, CID, then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim dstmp As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' Rows whose STATUS_AF is '8' are excluded here and in every other person
                    ' lookup on this form. PID is escaped because it is typed by the user.
                    dstmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
                    ' Exactly one match loads the person. Two or more only show an error and leave
                    ' the boxes unchanged. None clears the boxes.
                    If dstmp.Tables(0).Rows.Count = 1 Then
                        tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf dstmp.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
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
    ''' Same flow as the PID lookup, keyed on HN; Enter on an empty box moves on to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim dstmp As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    dstmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8'")
                    If dstmp.Tables(0).Rows.Count = 1 Then
                        tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf dstmp.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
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
    ''' The CID box is masked, so underscores and spaces are stripped before testing for empty; e.g.
    ''' "1 2345 _____ __ _" reduces to "12345".
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim dstmp As DataSet
        Dim frmt As frmPersonAdd
        Dim strNewCID As String
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' CID is stored encoded, so the typed value is passed through
                    ' ModEnCrypt.Encode and compared with the stored form rather than escaped.
                    dstmp = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                    If dstmp.Tables(0).Rows.Count = 1 Then
                        tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    ElseIf dstmp.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person has this CID the user may open frmPersonAdd as a modal
                        ' dialog; this form is not refreshed when that dialog closes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            strNewCID = ""
                            strNewCID = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            frmt = New frmPersonAdd
                            frmt.ShowDialog()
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
    ''' Runs the same CID lookup when focus leaves the box, but only if Enter was never pressed
    ''' there (see tmpEnter). No Try block surrounds it, so a failing query raises out of the
    ''' handler.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        Dim dstmp As DataSet
        Dim frmt As frmPersonAdd
        Dim strNewCID As String
        If tmpEnter = False Then
            dstmp = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If dstmp.Tables(0).Rows.Count = 1 Then
                tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                Call SearchData()
            ElseIf dstmp.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    strNewCID = ""
                    strNewCID = txtCID.Text
                    Call ClearData()
                    tmpAdd = True
                    frmt = New frmPersonAdd
                    frmt.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Name search runs only when PID and CID are empty and SearchForm is empty. The name goes to
    ''' frmNameSearch through vName, and the dialog is expected to leave the chosen PID in pPID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim dstmp As DataSet
        Dim frm As frmNameSearch
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        frm = New frmNameSearch
                        frm.ShowDialog()
                        ' vName is cleared straight after the dialog so a later opening of
                        ' frmNameSearch does not reuse this name.
                        vName = ""
                        ' An empty pPID means nothing was picked, so nothing changes. Otherwise
                        ' the picked PID is loaded through the usual CID path.
                        If pPID <> "" Then
                            dstmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dstmp.Tables(0).Rows.Count = 1 Then
                                tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            ElseIf dstmp.Tables(0).Rows.Count > 1 Then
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
    ''' Same as the first-name search but passes both surname and first name; pPID is cleared
    ''' afterwards only when the lookup did not stop on a zero or multiple match.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Dim dstmp As DataSet
        Dim frm As frmNameSearch
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        frm = New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            dstmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dstmp.Tables(0).Rows.Count = 1 Then
                                tmpCID = dstmp.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            ElseIf dstmp.Tables(0).Rows.Count > 1 Then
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
    ''' Loads one person by tmpCID into the detail boxes, the age and the photo. It also sets the
    ''' globals pPID and hHID from the row, so anything opened afterwards sees this person.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Dim dsTmp As DataSet
        Dim strSex As String = ""
        Dim strPN As String = ""
        Dim strBirth As String
        ' tmpCID is used as read from the database, so callers must set it from a row's CID column
        ' (the encoded form), as every caller here does.
        dsTmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If dsTmp.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsTmp.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = dsTmp.Tables(0).Rows(0)("HID").ToString

            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = dsTmp.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("CID")) Then
                ' Replaces tmpCID with the decoded CID. Because of this, calling SearchData again
                ' without resetting tmpCID would query with the decoded value.
                txtCID.Text = ModEnCrypt.Decode(dsTmp.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("PRENAME")) Then
                strPN = dsTmp.Tables(0).Rows(0)("PRENAME").ToString
                ' PRENAME holds a code that SELECT_NAME_PRENAME turns into a title, which is then
                ' placed in front of the decoded first name in txtName.
                strPN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPN)
            Else
                strPN = Nothing
            End If


            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = strPN & ModEnCrypt.Decode(dsTmp.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(dsTmp.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If


            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsTmp.Tables(0).Rows(0)("SEX").ToString
                ' "1" shows male and "2" female; any other code leaves txtSex blank, because
                ' ClearData already emptied it.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(dsTmp.Tables(0).Rows(0)("BIRTH")) And dsTmp.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd text. 543 is added to the first four digits and the
                ' rest is kept, e.g. "19900115" becomes 1990+543 = "25330115". That string is then
                ' parsed with the current culture.
                strBirth = CStr(dsTmp.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & dsTmp.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                ' CheckDate gets the date formatted as dd/MM/yyyy; only if it accepts the date are
                ' the birth date and age filled in.
                If ModEnCrypt.CheckDate(Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")


                    Dim start As Date = Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim yy As Integer = 0
                    Dim mm As Integer = 0
                    Dim dd As Integer = 0
                    Dim sPrompt As String

                    If start < DateTime.Now Then
                        Dim length As TimeSpan = DateTime.Now - start ' time from start until now
                        ' The elapsed time is turned into a date counted from 1 Jan of year 1, and
                        ' 1 is taken off each part. E.g. 400 days gives 5 Feb of year 2, which
                        ' reads as 1 year, 1 month, 4 days.
                        Dim age As New DateTime(length.Ticks) ' convert to DateTime to make it split up nice into units
                        yy = age.Year - 1
                        mm = age.Month - 1
                        dd = age.Day - 1
                        txtAGE.Text = yy.ToString & " ปี " & mm.ToString & " เดือน " & dd.ToString & " วัน "
                        tmpAge = yy.ToString
                        tmpAgeM = mm.ToString
                        tmpAgeD = dd.ToString
                    Else
                        ' A birth date on or after now is shown as an invalid birth date instead
                        ' of an age.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' Loading a person enables Add; Delete stays off until a list row is clicked.
            cmdAdd.Enabled = True
            cmdDel.Enabled = False

            ' When vImage is "0" the photo comes from files in PicPer, tried in this order:
            ' PID.png, PID.jpg, CID.png, CID.jpg; if none exist, a default picture is chosen by
            ' sex. Any other vImage reads the image from the database.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    ' Any SEX other than "1" gets the woman picture, including codes that left
                    ' txtSex blank.
                    If dsTmp.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                Call ShowImage()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the IMG blob for the displayed (decoded) CID from m_image_person and shows the first
    ''' row. Errors while decoding the bytes are ignored and the previous picture stays. With no
    ''' row, the default picture follows tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim Image As Image
        Dim myData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")

        If myData.Tables(0).Rows.Count > 0 Then
            Try
                Dim imageAsBytes As Byte() = myData.Tables(0).Rows(0)("IMG")
                Dim imageAsStream As MemoryStream = New MemoryStream(imageAsBytes)
                Image = Image.FromStream(imageAsStream)
                PictureBox1.Image = Image
                imageAsStream.Close()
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
    ''' Fires once: the first tick loads the list and map, then the timer is switched off, so the
    ''' 100 ms interval set here is never used for a second tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call Showdata()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Refreshes the ListView from t21_pttype joined to m_person and then rebuilds the map. Every
    ''' call also takes a new key through Set_API_KEY.
    ''' </summary>
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" A.PID,PRENAME,NAME,LNAME ", "t21_pttype A JOIN m_person B ON(A.PID = B.PID) ", " ORDER BY A.PID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is formatted with thousands separators, e.g. 1234 rows shows as 1,234.
            ' Printing is enabled only when at least one row exists.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If

        Call Set_API_KEY()
        showGIS()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the ListView with one row per record: hidden PID plus title, decoded first name and
    ''' surname. A row whose names cannot be decoded still appears, with an error text in place of
    ''' the name.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim dr As DataRow
        Dim lvtItem As ListViewItem
        Dim strRelatives As String = ""
        Dim strPreName As String = ""
        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the control redrawing for each added row until EndUpdate.
            ListView1.BeginUpdate()
            i = 0
            Do While (i <= ds.Tables(0).Rows.Count - 1)
                dr = ds.Tables(0).Rows(i) 'เขียนง่าย

                If Not IsDBNull(dr("PID")) Then
                    lvtItem = ListView1.Items.Add(dr("PID")) 'Pick ID
                Else
                    lvtItem = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' strPreName is declared outside the loop, so a row with a null PRENAME keeps
                    ' the title found for the row before it.
                    strPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))

                End If
                Try
                    strRelatives = strPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                    lvtItem.SubItems.Add(strRelatives)
                Catch ex As Exception
                    strRelatives = ""
                    lvtItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                i = i + 1
            Loop
            ListView1.EndUpdate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the loaded person's PID to t21_pttype unless it is already there, then clears the
    ''' detail boxes and redraws the list and map. Nothing is added until a person has been loaded
    ''' into txtPID.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim dstmp As DataSet
        If txtPID.Text = "" Then
            MessageBox.Show("กำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            dstmp = ClsBusiness.Lc_Business.SELECT_TABLE(" PID ", "t21_pttype ", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' ")
            If dstmp.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("มีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("t21_pttype (PID)", "'" & MySqlHelper.EscapeString(txtPID.Text) & "'")
                Call ClearData()
                Call Showdata()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the hidden PID column of the selected row; with several selected the loop leaves the
    ''' last one in tmpPID. Delete is enabled even when the click selected nothing.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer = 0
        Dim lv As ListViewItem

        Do While (i <= ListView1.SelectedItems.Count - 1)
            lv = ListView1.SelectedItems.Item(i)
            tmpPID = lv.SubItems(0).Text
            i += 1
        Loop
        cmdDel.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the list entry for tmpPID from t21_pttype, then disables Delete and reloads the list
    ''' and map.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("t21_pttype", " WHERE PID = '" & tmpPID & "'")
        cmdDel.Enabled = False
        Showdata()
    End Sub
    ''' <summary>
    ''' Rotates through the keys in l_api_key: the first key with STATUS '0' is taken and marked
    ''' '1'. When every key is marked, all are reset to '0' and the first is taken again. E.g. with
    ''' three keys, successive calls use key 1, 2, 3, then 1 again.
    ''' </summary>
    Private Sub Set_API_KEY()
        Dim dstmp As DataSet

        dstmp = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
        If dstmp.Tables(0).Rows.Count > 0 Then
            tmpAPI_KEY = dstmp.Tables(0).Rows(0)("API_KEY")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
        Else
            Call ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_api_key", "STATUS = '0'")
            dstmp = ClsBusiness.Lc_Business.SELECT_TABLE("API_KEY", "l_api_key", " WHERE STATUS = '0' LIMIT 1")
            If dstmp.Tables(0).Rows.Count > 0 Then
                tmpAPI_KEY = dstmp.Tables(0).Rows(0)("API_KEY")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_api_key", "STATUS = '1'", " API_KEY = '" & tmpAPI_KEY & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes a complete HTML page with the map script and one marker per located person, then
    ''' loads it into WebBrowser1. The marker list is a script array literal, so every text placed
    ''' in it goes through ToJsHtmlText.
    ''' </summary>
    Public Sub showGIS()
        Cursor.Current = Cursors.WaitCursor
        Dim chkColor As String = ""
        Dim tmpPic As String = ""
        Dim strTmpCmd1 As String = ""
        Dim strTmpCmd2 As String = ""
        Dim strTmpCmd3 As String = ""
        Dim strTmpCmd4 As String = ""
        Dim strTmpCmd5 As String = ""
        Dim strCmd6 As String = ""
        Dim strCmd7 As String = ""
        Dim strTmpCmd8 As String = ""
        Dim strTmpCmd9 As String = ""
        Dim strCmdLoc As String = ""
        ' Both files are deleted first because the StreamWriter rewrites the .txt and File.Copy
        ' below fails if the .html already exists.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.txt") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.txt")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\GIS\pingpong.html") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\pingpong.html")
        End If

        ' The page is first written as pingpong.txt and then copied to pingpong.html, which is the
        ' file the browser loads.
        Using outputFile As New StreamWriter(Application.StartupPath & "\GIS\pingpong.txt", False)
            'Open the file to write to it 

            outputFile.WriteLine("<html>")
            outputFile.WriteLine("<head>")
            outputFile.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            outputFile.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            ' The X-UA-Compatible tags ask the WebBrowser control to render in its newest engine
            ' rather than its default legacy mode, which the map script needs.
            outputFile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            outputFile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            outputFile.WriteLine("<title>Google Maps JavaScript API v3 Example: Markers, Info Window and StreetView</title> ")
            outputFile.WriteLine("<link href='http://code.google.com/apis/maps/documentation/javascript/examples/default.css' rel='stylesheet' type='text/css' /> ")
            ' The map library is loaded with the key picked by Set_API_KEY.
            outputFile.WriteLine("<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=" & tmpAPI_KEY & "&sensor=true'></script>")
            ' Script and marker images are referenced by local paths under the start-up folder,
            ' with backslashes turned to slashes.
            outputFile.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/js/infobox.js'></script>")
            outputFile.WriteLine("<script type='text/javascript'>")
            outputFile.WriteLine("  function initialize() {")
            outputFile.WriteLine("      var map = new google.maps.Map(document.getElementById('map-canvas'), {")
            outputFile.WriteLine(" mapTypeId: google.maps.MapTypeId.ROADMAP,")
            outputFile.WriteLine("streetViewControl: true")
            outputFile.WriteLine(" });")
            outputFile.WriteLine("  var iconBase = '" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/images/';")
            outputFile.WriteLine("  var markers = [")
            ' The service-unit marker is added only when CheckBox1 is unchecked and both global
            ' coordinates are set; coordinates are written with six decimals.
            If CheckBox1.Checked = False Then
                If pLatitude <> "" And pLongitude <> "" Then
                    outputFile.WriteLine(" { lat: " & CDbl(pLatitude).ToString("##0.000000") & ", lng: " & CDbl(pLongitude).ToString("##0.000000") & ",  name2: '" & ToJsHtmlText(vHname) & "', name: '" & ToJsHtmlText(vHname) & "', iconss: iconBase + 'hospitals.png' },")
                End If
            End If
            Dim dstmp3 As DataSet
            ' The strTmpCmd and strCmd parts are all empty here, so only the non-empty coordinate
            ' test filters rows. GROUP BY A.PID yields one marker per person even if the joins
            ' match more than one row.
            dstmp3 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,LNAME,NAME,LATITUDE,LONGITUDE,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILL", " t21_pttype A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", " WHERE (IFNULL(LATITUDE,'') <> '' AND IFNULL(LONGITUDE,'') <> '') " & strTmpCmd1 & strTmpCmd2 & strTmpCmd3 & strTmpCmd4 & strTmpCmd5 & strCmd6 & strCmd7 & strTmpCmd9 & strTmpCmd8 & "   GROUP BY A.PID  ORDER BY NAME,LNAME ")
            If dstmp3.Tables(0).Rows.Count > 0 Then
                For k As Integer = 0 To dstmp3.Tables(0).Rows.Count - 1
                    Dim strName As String = ""
                    Dim strName2 As String = ""
                    Dim strPname As String = ""
                    Dim strPname2 As String = ""
                    Dim strName3 As String = ""
                    If Not IsDBNull(dstmp3.Tables(0).Rows(k)("PRENAME")) Then
                        strPname = dstmp3.Tables(0).Rows(k)("PRENAME").ToString
                        strPname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPname)
                    Else
                        strPname = Nothing
                    End If
                    If Not IsDBNull(dstmp3.Tables(0).Rows(k)("NAME")) Then
                        Try
                            strName = strPname & ModEnCrypt.Decode(dstmp3.Tables(0).Rows(k)("NAME")).ToString
                        Catch ex As Exception
                            strName = ""
                        End Try
                    Else
                        strName = ""
                    End If
                    If Not IsDBNull(dstmp3.Tables(0).Rows(k)("LNAME")) Then
                        Try
                            strName2 = strName & " " & ModEnCrypt.Decode(dstmp3.Tables(0).Rows(k)("LNAME")).ToString
                        Catch ex As Exception
                            strName2 = ""
                        End Try
                    Else
                        strName2 = ""
                    End If
                    ' Label text is "title first surname (PID),house village number". If either
                    ' name cannot be decoded the name part is empty but the PID and address
                    ' remain.
                    strCmdLoc = (strName2 & " (" & dstmp3.Tables(0).Rows(k)("PID") & ")," & dstmp3.Tables(0).Rows(k)("HOUSE") & " หมู่" & dstmp3.Tables(0).Rows(k)("VILL"))
                    Dim strLoc1 As String
                    Dim strLoc2 As String
                    strLoc1 = CDbl(dstmp3.Tables(0).Rows(k)("LATITUDE")).ToString("##0.000000") ' Latitude
                    strLoc2 = CDbl(dstmp3.Tables(0).Rows(k)("LONGITUDE")).ToString("##0.000000") 'Longitude
                    Dim strPicPin As String = ""
                    ' Every person marker uses the same green pin icon.
                    strPicPin = "grn-pushpin.png"
                    ' Person markers set only name2 (the InfoBox label), not name, so their hover
                    ' title and info-window heading come out empty; only the service-unit marker
                    ' sets both.
                    outputFile.WriteLine(" { lat: " & strLoc1 & ", lng: " & strLoc2 & ", name2: '" & ToJsHtmlText(strCmdLoc) & "', iconss: iconBase + '" & strPicPin & "' },")
                Next
            End If
            outputFile.WriteLine(" ];")
            ' addMarker is called here before its definition further down; this works because
            ' JavaScript hoists function declarations.
            outputFile.WriteLine(" for (index in markers) addMarker(markers[index]);")
            outputFile.WriteLine(" function addMarker(data) {")
            outputFile.WriteLine(" var marker = new google.maps.Marker({")
            outputFile.WriteLine(" position: new google.maps.LatLng(data.lat, data.lng),")
            outputFile.WriteLine(" map: map,")
            outputFile.WriteLine(" title: data.name,")
            outputFile.WriteLine(" animation: google.maps.Animation.DROP,")
            outputFile.WriteLine(" icon: data.iconss")
            outputFile.WriteLine(" });")
            ' Each marker gets an always-open InfoBox label showing name2, drawn in the map pane
            ' so it stays attached to the map.
            outputFile.WriteLine(" var myOptions = {content: data.name2,boxStyle: {border: '1px solid red',textAlign: 'left',fontSize: '10pt',background: 'yellow' }")
            outputFile.WriteLine(" ,disableAutoPan: true,pixelOffset: new google.maps.Size(-25, 0),position: new google.maps.LatLng(data.lat, data.lng),closeBoxURL: '',isHidden: false,pane: 'mapPane',enableEventPropagation: true};")
            outputFile.WriteLine(" var ibLabel = new InfoBox(myOptions);")
            outputFile.WriteLine(" ibLabel.open(map);")
            outputFile.WriteLine("  var content = document.createElement('DIV');")
            outputFile.WriteLine(" var title = document.createElement('DIV');")
            outputFile.WriteLine(" title.innerHTML = data.name;")
            outputFile.WriteLine(" content.appendChild(title);")
            outputFile.WriteLine(" var streetview = document.createElement('DIV');")
            outputFile.WriteLine(" streetview.style.width = '200px';")
            outputFile.WriteLine("  streetview.style.height = '200px';")
            outputFile.WriteLine("  content.appendChild(streetview);")
            outputFile.WriteLine(" var infowindow = new google.maps.InfoWindow({")
            outputFile.WriteLine("  content: content")
            outputFile.WriteLine(" });")
            outputFile.WriteLine("  google.maps.event.addListener(marker, 'click', function() {")
            outputFile.WriteLine("  infowindow.open(map, marker);")
            outputFile.WriteLine(" });")
            ' The Street View panorama is built the first time the info window's DOM is ready,
            ' because the streetview DIV only exists on the page after the window opens.
            outputFile.WriteLine("   google.maps.event.addListenerOnce(infowindow, 'domready', function() {")
            outputFile.WriteLine("  var panorama = new google.maps.StreetViewPanorama(streetview, {")
            outputFile.WriteLine(" navigationControl: false,")
            outputFile.WriteLine(" enableCloseButton: false,")
            outputFile.WriteLine(" addressControl: false,")
            outputFile.WriteLine(" linksControl: false,")
            outputFile.WriteLine(" visible: true,")
            outputFile.WriteLine(" position: marker.getPosition()")
            outputFile.WriteLine("  });")
            outputFile.WriteLine(" });")
            outputFile.WriteLine(" }")
            ' The map zooms and pans to fit every marker.
            outputFile.WriteLine("  var bounds = new google.maps.LatLngBounds();")
            outputFile.WriteLine("  for (index in markers) {")
            outputFile.WriteLine(" var data = markers[index];")
            outputFile.WriteLine(" bounds.extend(new google.maps.LatLng(data.lat, data.lng));")
            outputFile.WriteLine(" }")
            outputFile.WriteLine(" map.fitBounds(bounds);")
            outputFile.WriteLine(" }")
            outputFile.WriteLine(" </script> ")
            outputFile.WriteLine(" </head> ")
            outputFile.WriteLine(" <body onload='initialize()'> ")
            outputFile.WriteLine("   <div id='map-canvas'></div> ")
            outputFile.WriteLine("</body>")
            outputFile.WriteLine("</html>")

        End Using
        ' The copy runs only after the Using block has closed the writer, so the .txt is fully
        ' written when it is copied.
        File.Copy(Application.StartupPath & "\GIS\pingpong.txt", Application.StartupPath & "\GIS\pingpong.html")
        Try
            Dim sb = New System.Text.StringBuilder()
            sb.Append(Application.StartupPath & "\GIS\pingpong.html")
            Me.WebBrowser1.Navigate(sb.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes text fit inside a single-quoted JavaScript string whose value is later shown as HTML.
    ''' It HTML-encodes first, so markup such as "a&lt;b" becomes "a&amp;lt;b". Backslashes are
    ''' escaped before quotes and line breaks so the backslashes added by those later replacements
    ''' are not doubled. U+2028 and U+2029 are escaped because older JavaScript treats them as line
    ''' ends inside a string. Nothing returns an empty string.
    ''' </summary>
    Private Function ToJsHtmlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim s As String = System.Net.WebUtility.HtmlEncode(value)
        Return s.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(ChrW(&H2028), "\u2028").Replace(ChrW(&H2029), "\u2029")
    End Function

    ''' <summary>
    ''' Opens frmPersonAdd as a modal dialog for the loaded person; nothing opens until a PID is
    ''' shown.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frme As frmPersonAdd
        If txtPID.Text = "" Then
            MessageBox.Show("กำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            frme = New frmPersonAdd
            frme.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome is expected to leave the chosen PID in pPID. An empty pPID means
    ''' nothing was picked, so no change is made; otherwise the person is loaded through the usual
    ''' CID path.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As frmSearchPersonFromHome
        frm = New frmSearchPersonFromHome
        frm.ShowDialog()
        If pPID <> "" Then
            Dim dsTmp As DataSet
            dsTmp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If dsTmp.Tables(0).Rows.Count = 1 Then
                tmpCID = dsTmp.Tables(0).Rows(0)("CID").ToString
                Call SearchData()
            ElseIf dsTmp.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' Toggling the box rebuilds the list and map so the service-unit marker is shown or hidden;
    ''' this also uses up another key from Set_API_KEY.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        Call Showdata()
    End Sub


    ''' <summary>
    ''' Captures Panel1 as it appears on screen into GIS\web.png and passes that file's path to
    ''' rptWeb.rdlc through a one-row table. The map must already be drawn in the panel when this
    ''' runs.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        ' Deleted before saving so the new capture replaces the old one.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        Dim bmp As New Bitmap(Me.Panel1.Width, Me.Panel1.Height)
        Me.Panel1.DrawToBitmap(bmp, Me.Panel1.ClientRectangle)
        Call bmp.Save(Application.StartupPath & "\GIS\web.png", System.Drawing.Imaging.ImageFormat.Png)

        Dim dt3 As New DataTable
        dt3.Clear()
        Dim col13 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim col23 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim col33 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim col43 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dt3.Columns.Add(col13)
        dt3.Columns.Add(col23)
        dt3.Columns.Add(col33)
        dt3.Columns.Add(col43)
        dsRpt.Tables.Clear()
        Dim row3 As DataRow = dt3.NewRow() 'creating new row

        row3("FIELD1") = "แผนที่แสดงประชากรตาม GIS "
        ' The abbreviation in the unit name is replaced with its full form before printing.
        row3("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' The report reads the picture from this file path, which is why EnableExternalImages is
        ' switched on below.
        row3("FIELD3") = Application.StartupPath & "\GIS\web.png"
        row3("FIELD4") = ""
        dt3.Rows.Add(row3)
        dsRpt.Tables.Add(dt3)

        Dim frm1 As New frmReportView
        Dim objPara1 As New ReportParameter("RateId")
        frm1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        frm1.ReportViewer1.LocalReport.EnableExternalImages = True
        ' The name must match the dataset name defined in rptWeb.rdlc, or the report will not find
        ' its data.
        CurrentReportDataSource.Name = "DataSet20F" 'กำหนดตามที่ตั้ง ชื่อไว้ของ datasource
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm1.ShowDialog()
        End If
    End Sub
End Class
