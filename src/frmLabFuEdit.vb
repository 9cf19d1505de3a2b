''' <summary>
''' Lets the user find one person, list that person's lab records, and fill in or change their
''' results. Each lookup route that finds exactly one person (PID, HN, CID, name, or one of the
''' search dialogs) puts the person's stored CID in tmpCID and calls SearchData. SearchData fills
''' the header fields and the photo, then the lab grid through Showdata and DisplayData. Picking a
''' grid row runs ListViewAction, which copies that row's ROWID, SEQ and result mode into form
''' fields and loads the edit panel. SaveData, cmdDel, the in-grid TextBox2 and the cboLabResult
''' combo all write to the m_lab row named by tmpROWID, while module-level values such as pPID,
''' vName and sLAB_CODE carry choices between this form and its dialogs.
''' </summary>
Public Class frmLabFuEdit
    ''' <summary>
    ''' Holds the CID exactly as read from m_person, and SearchData uses it in its WHERE clause;
    ''' SearchData then replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so that txtCID_Leave skips its own lookup; nothing in
    ''' this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code copied from m_person by SearchData; "1" picks man.png in the photo fallback and the
    ''' first formula branch in SaveData, and any other value takes the other branch.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Whole years of age, written by SearchData only when a valid BIRTH is found; SaveData uses it
    ''' as an exponent and cmdPrintOther_Click puts it in the print header.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' ROWID of the m_lab row last picked in the grid; every update and delete in this form targets
    ''' it.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Raw DATE_SERV text of the picked row (hidden column 1), copied into the companion m_lab row
    ''' that SaveData may insert.
    ''' </summary>
    Dim tmpDATE_SERV As String = ""
    ''' <summary>
    ''' Result of CheckData; SaveData refuses to write while it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' LABCOST of the code chosen in cmdLabSearch_Click; SaveData reads it through Me because it
    ''' declares a local string of the same name.
    ''' </summary>
    Dim tmpLABCOST As Double = 0
    ''' <summary>
    ''' Follow-up code for the current lab code, from SELECT_NAME_LABFU or the LABFU_CODE column;
    ''' SaveData compares it with a fixed code to decide whether to compute the derived row.
    ''' </summary>
    Dim tmpLABFU As String = ""
    ''' <summary>
    ''' Result entry mode: "1" means a value picked in cboLabResult, "2" means free text, and "0"
    ''' means a number shown with two decimals. ListViewAction and cmdLabSearch_Click set it.
    ''' </summary>
    Dim tmpResultType As String = ""
    ''' <summary>
    ''' SEQ of the picked row (hidden column 8), used by SaveData to find or create the companion
    ''' row.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' Value of hidden column 9 of the picked row, which DisplayData fills from RESULT_TYPE; a
    ''' value of "2" stops ListView1_MouseClick from opening an in-place editor.
    ''' </summary>
    Dim tmpLabType As String = ""
    ' Variables for tracking ListView activity
    Private bCancelEdit As Boolean
    ''' <summary>
    ''' Subitem under the last mouse click; the in-place editor is laid over its bounds, and
    ''' TextBox2_LostFocus writes the edited text back into it.
    ''' </summary>
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentItem As ListViewItem

    ''' <summary>
    ''' Builds the ten grid columns. Their order fixes the subitem indices the rest of the form
    ''' reads (0 ROWID, 1 raw DATE_SERV, 5 shown result, 8 SEQ, 9 type), and a width of 0 keeps
    ''' ROWID, DATE_SERV, RESULT, SEQ and LABTYPE hidden.
    ''' </summary>
    Private Sub frmLabFuEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""
        ' The combo only appears once a row whose results are picked from a list is being edited.
        cboLabResult.Visible = False
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 350, HorizontalAlignment.Left)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 120, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("LABTYPE", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    ''' <summary>
    ''' Enter (key code 13) in txtPID looks the person up by PID, ignoring rows with STATUS_AF 8.
    ''' Exactly one match loads that person, more than one only shows an error, and none shows a
    ''' warning and clears the header. An empty box just moves focus on to txtHN.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = 13 Then
                If txtPID.Text <> "" Then
                    ' SqlText doubles quotes and backslashes in the typed PID before it goes
                    ' inside the quoted literal.
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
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
    ''' Same flow as txtPID_KeyDown but matched on HN; an empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = 13 Then
                If txtHN.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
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
    ''' Strips underscores and spaces from the typed text and passes the rest through
    ''' ModEnCrypt.Encode, so the match is made against the encoded CID kept in m_person. With no
    ''' match the user may open frmPersonAdd, and any exception in this handler is swallowed.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = 13 Then
                ' Marks that Enter handled the CID, so the Leave event raised when focus moves
                ' does not search again.
                tmpEnter = True
                ' Only mask characters left means nothing was typed, so focus moves on to the name
                ' search instead.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" + vbCrLf + _
                                            "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", _
                                          vProgram, MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpFullName As String = ""
                            tmpFullName = txtCID.Text
                            ' Blanks the header before the add dialog so no stale person stays on
                            ' screen; tmpAdd records that an add was started.
                            Call ClearData()
                            tmpAdd = True
                            Dim frmPersonAdd As New frmPersonAdd
                            frmPersonAdd.ShowDialog()
                            Exit Sub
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
    ''' Lookup for when the user tabs or clicks out of txtCID without pressing Enter; it uses the
    ''' same encoded CID query and the same three outcomes as txtCID_KeyDown.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim ds As DataSet
        If tmpEnter = False Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " + _
                                    "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", _
                                  vProgram, MessageBoxButtons.YesNo, _
                                  MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpFullName As String = ""
                    tmpFullName = txtCID.Text
                    Call ClearData()
                    tmpAdd = True
                    Dim frmPersonAdd As New frmPersonAdd
                    frmPersonAdd.ShowDialog()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Name search runs only when PID and CID are blank and the shared SearchForm value is empty.
    ''' The typed first name is handed to frmNameSearch through vName, and a non-empty pPID after
    ''' the dialog is treated as the chosen person.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frmNameSearch As New frmNameSearch
                        frmNameSearch.ShowDialog()

                        ' vName is cleared right after the dialog so a later search does not reuse
                        ' the old name.
                        vName = ""
                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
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
    ''' Like txtName_KeyDown, but hands both vName and vLname to frmNameSearch; pPID is cleared only
    ''' after a successful load, because both failure branches exit first.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frmNameSearch As New frmNameSearch
                        frmNameSearch.ShowDialog()

                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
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
                            pPID = ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads the person named by tmpCID into the header, works out the age, picks a photo and
    ''' reloads the lab grid. It starts with ClearData so the previous person's fields are blanked
    ''' even when the query returns nothing.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Dim ds As DataSet
        Dim tmpNamePre As String = ""
        Dim tmpDay As String
        Dim tmpYear As Integer
        Dim s As DateTime
        Dim text1 As String
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            ' pPID and hHID are module-level, so the dialogs and SaveData see the person loaded
            ' here.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString

            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("HN"))) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("CID"))) Then
                ' CID, first name and last name are kept encoded in m_person and decoded for
                ' display; after this line tmpCID holds the decoded text.
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME"))) Then
                tmpNamePre = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The PRENAME code is turned into its title text, which is joined directly onto
                ' the first name.
                tmpNamePre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpNamePre)
            Else
                tmpNamePre = Nothing
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("NAME"))) Then
                txtName.Text = tmpNamePre & ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("LNAME"))) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("SEX"))) Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If


            ' BIRTH is read as yyyyMMdd text. VB adds 543 to the four-digit year text as a number,
            ' the month and day are appended, and the result is parsed with the current culture.
            ' The result is used only if ModEnCrypt.CheckDate accepts it.
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH"))) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                tmpDay = (((ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & _
                (ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)))
                s = DateTime.ParseExact(tmpDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(s.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim cal As DateTime = DateTime.ParseExact(tmpDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim intYear As Integer = 0
                    Dim intMonth As Integer = 0
                    Dim intDay As Integer = 0
                    Dim intAge As String = Nothing
                    ' The elapsed TimeSpan is turned into a DateTime counted from year 1, so one
                    ' less than its year, month and day gives completed years, months and days.
                    ' For example, 10 elapsed days give day 11 of month 1 of year 1, shown as 0
                    ' years, 0 months and 10 days.
                    If (cal < DateTime.Now) Then
                        Dim diff As TimeSpan = DateTime.Now - cal
                        Dim diff2 As New DateTime(diff.Ticks)
                        intYear = diff2.Year - 1
                        intMonth = diff2.Month - 1
                        intDay = diff2.Day - 1
                        txtAGE.Text = intYear.ToString & " ปี " & intMonth.ToString & " เดือน " & intDay.ToString & " วัน "

                        tmpAge = intYear.ToString
                        tmpAgeM = intMonth.ToString
                        tmpAgeD = intDay.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0" the photo comes from files in PicPer, tried as PID.png, PID.jpg,
            ' CID.png and CID.jpg in that order. If none exists, man.png is used for SEX "1" and
            ' woman.png otherwise; any other vImage value reads the picture from the database
            ' through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer + txtPID.Text + ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".png")
                ElseIf System.IO.File.Exists(PicPer + txtPID.Text + ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtPID.Text + ".jpg")
                ElseIf System.IO.File.Exists(PicPer + txtCID.Text + ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".png")
                ElseIf System.IO.File.Exists(PicPer + txtCID.Text.Replace(" ", "") + ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer + txtCID.Text + ".jpg")
                Else
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer + "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer + "woman.png")
                    End If
                End If
            Else
                Call ShowImage()
            End If

            ' The grid is emptied before reloading so the previous person's rows never mix with
            ' the new ones.
            ListView1.Items.Clear()
            Call Showdata()

        End If
    End Sub
    ''' <summary>
    ''' Reads the IMG blob for the decoded CID from m_image_person and shows it. Without a row, the
    ''' placeholder is chosen from tmpSex, which SearchData set just before; any error while
    ''' building the image is ignored and the previous picture stays.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try


                Dim img As Drawing.Image

                ' The blob column is cast straight to a Byte array and wrapped in a MemoryStream
                ' for Image.FromStream.
                Dim bytes() As Byte = DirectCast(ds.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim ms As New IO.MemoryStream(bytes)
                img = Drawing.Image.FromStream(ms)

                PictureBox1.Image = img
                ms.Close()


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
    ''' Prepares text for a quoted SQL literal: Nothing becomes an empty string, and each backslash
    ''' and each single quote is doubled, so it's becomes it''s.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Blanks only the header text boxes; tmpSex, tmpAge, the photo and the edit panel are left as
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
    ''' <summary>
    ''' Reloads the grid for the PID in txtPID, joining each m_lab row to its l_labprice row by
    ''' LAB_CODE. With RadioButton1 checked only rows whose LABRESULT is NULL or empty are listed.
    ''' Rows with STATUS_AF 8 or LAB_TYPE 2 are always left out, and the newest DATE_SERV comes
    ''' first, then ROWID.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet
        Dim tmpstr As String = ""
        If RadioButton1.Checked = True Then
            tmpstr = " AND IFNULL(LABRESULT,'') = '' "
        Else
            tmpstr = ""
        End If


        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab A JOIN l_labprice C ON(A.LAB_CODE = C.LAB_CODE) ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' " & tmpstr & " AND A.LAB_TYPE <> '2' ORDER BY DATE_SERV DESC,A.ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ' An empty result still clears the grid, so it does not keep the previous person's
            ' rows.
            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Turns each result row into one ListView item whose subitems follow the column order set in
    ''' frmLabFuEdit_Load. BeginUpdate and EndUpdate stop the list repainting per row, and any
    ''' exception is shown with the caption Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArray() As String = Nothing
        Dim dt_row As DataRow
        Dim item As ListViewItem
        Dim sComp As String = ""
        Dim tmpDateServ As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dt_row = ds.Tables(0).Rows(i)
                ' The item text is ROWID, which becomes subitem 0 and is read back by
                ' ListViewAction.
                item = ListView1.Items.Add(dt_row("ROWID"))

                ' A NULL or empty DATE_SERV still adds two empty subitems so every later column
                ' keeps its index. Otherwise the raw value goes to hidden column 1 and a readable
                ' copy, with the year raised by 543, goes to column 2.
                If Not IsDBNull(dt_row.Item("DATE_SERV")) Then
                    If dt_row.Item("DATE_SERV") <> "" Then
                        item.SubItems.Add(dt_row.Item("DATE_SERV"))
                        item.SubItems.Add((DateTime.ParseExact((((dt_row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & (dt_row.Item("DATE_SERV").ToString.Substring(4, 4))), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                        tmpDateServ = DateTime.ParseExact((((dt_row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & (dt_row.Item("DATE_SERV").ToString.Substring(4, 4))), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If

                ' Column 3 shows the lab code and its name joined by " : ".
                If Not IsDBNull(dt_row.Item("LAB_CODE")) Then
                    item.SubItems.Add(dt_row.Item("LAB_CODE") & " : " &
                                          ClsBusiness.Lc_Business.SELECT_NAME_LAB(dt_row.Item("LAB_CODE")))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                ' LABRESULT fills both the hidden RESULT column and the shown result column; a
                ' NULL becomes the same fixed placeholder text in both.
                If Not IsDBNull(dt_row.Item("LABRESULT")) Then
                    item.SubItems.Add(dt_row.Item("LABRESULT"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dt_row.Item("LABRESULT")) Then
                    item.SubItems.Add(dt_row.Item("LABRESULT"))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(dt_row.Item("LAB_CODE")))

                ' D_UPDATE holds a timestamp. Its first eight characters, with the year raised by
                ' 543, are first checked as a date; only then are 14 characters parsed as
                ' yyyyMMddHHmmss for display, and an invalid date leaves the column blank.
                If Not IsDBNull(dt_row.Item("D_UPDATE")) Then
                    If dt_row.Item("D_UPDATE") <> "" Then

                        Dim strDateup As DateTime = (DateTime.ParseExact((((dt_row.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & (dt_row.Item("D_UPDATE").ToString.Substring(4, 4))), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture))
                        If ModEnCrypt.CheckDate(strDateup.ToString("dd/MM/yyyy")) = False Then
                            item.SubItems.Add("")
                        Else
                            item.SubItems.Add((DateTime.ParseExact((((dt_row.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & (dt_row.Item("D_UPDATE").ToString.Substring(4, 10))), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(dt_row.Item("SEQ")) Then
                    item.SubItems.Add(dt_row.Item("SEQ"))
                Else
                    item.SubItems.Add("")
                End If

                ' Column 9, headed LABTYPE, receives RESULT_TYPE here, and ListViewAction reads it
                ' into tmpLabType.
                If Not IsDBNull(dt_row.Item("RESULT_TYPE")) Then
                    item.SubItems.Add(dt_row.Item("RESULT_TYPE"))
                Else
                    item.SubItems.Add("")
                End If


                ' Even rows get a MintCream stripe; rows with STATUS_AF 0 are then painted orange,
                ' which overrides the stripe.
                If (item.Index Mod 2 = 0) = True Then
                    item.BackColor = Color.MintCream
                End If
                If dt_row.Item("STATUS_AF") = 0 Then
                    item.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSearchPersonFromHome; a non-empty pPID afterwards is looked up and loaded the same
    ''' way as a PID search.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearchPersonFromHome As New frmSearchPersonFromHome
        frmSearchPersonFromHome.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        ' frmPersonAdd opens only once pPID is set, that is after a person has been loaded or
        ' picked.
        If pPID <> "" Then
            Dim frmPersonAdd As New frmPersonAdd
            frmPersonAdd.ShowDialog()

        Else
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared ckFile to "LABFU" before frmErrorList opens; a pPID left set after the
    ''' dialog is written into txtPID and loaded.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "LABFU"

        Dim frmErrorList As New frmErrorList
        frmErrorList.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim ds As DataSet
            Try
                ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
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
            Catch ex As Exception
            End Try

        Else

        End If

    End Sub
    ''' <summary>
    ''' Copies the key values of the selected row into form fields and fills the edit panel from its
    ''' m_lab row. With several rows selected the last one wins; with none, the fields keep the
    ''' previous row's values, so cmdSave stays enabled once any row has been picked.
    ''' </summary>
    Private Sub ListViewAction()
        Dim tmpStr As String = ""
        Dim tmpResult As String = ""
        Dim chkLab As Boolean = False
        Dim s As DateTime

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim obj As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = obj.SubItems(0).Text
            tmpSEQ = obj.SubItems(8).Text
            tmpDATE_SERV = obj.SubItems(1).Text
            tmpLabType = obj.SubItems(9).Text

        Next

        If tmpROWID <> "" Then
            Dim ds As DataSet
            ' The panel reads m_lab directly, so it shows the stored values rather than the text
            ' in the grid.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_lab ", " WHERE ROWID = '" & tmpROWID & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' The stored DATE_SERV is shown as dd/MM/yyyy with the year raised by 543, the
                    ' same shift the grid uses.
                    txtDATE_SERV.Text = DateTime.ParseExact(ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_SERV.Text = ""
                End If


                If Not (IsDBNull(ds.Tables(0).Rows(0).Item("LAB_CODE"))) Then
                    txtLABCODE.Text = ds.Tables(0).Rows(0).Item("LAB_CODE")
                    txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(ds.Tables(0).Rows(0).Item("LAB_CODE"))
                    ' SaveData later checks tmpLABFU to decide whether to build the derived row.
                    tmpLABFU = ClsBusiness.Lc_Business.SELECT_NAME_LABFU(ds.Tables(0).Rows(0).Item("LAB_CODE"))
                    Call LabResult()
                End If


                If Not (IsDBNull(ds.Tables(0).Rows(0).Item("PRICE"))) Then
                    lblLabPrice.Text = ds.Tables(0).Rows(0).Item("PRICE")
                Else
                    lblLabPrice.Text = "0.00"
                End If
                If Not (IsDBNull(ds.Tables(0).Rows(0).Item("PAYPRICE"))) Then
                    txtLABPAY.Text = ds.Tables(0).Rows(0).Item("PAYPRICE")
                Else
                    txtLABPAY.Text = "0.00"
                End If

                ' The entry mode comes from the lab code. CheckLAB means a list value in
                ' cboLabResult ("1"), CheckLAB2 means free text ("2"), and anything else means a
                ' number ("0"). An empty stored result shows as "" in text mode and "0.00" in
                ' number mode.
                If Not (IsDBNull(ds.Tables(0).Rows(0).Item("LABRESULT"))) Then
                    chkLab = ModEnCrypt.CheckLAB(txtLABCODE.Text)
                    If chkLab = True Then
                        tmpResultType = "1"
                        cboLabResult.Visible = True
                        ' The stored text is matched against the LAB_DESC values that the
                        ' LabResult call above bound to the combo.
                        cboLabResult.SelectedValue = ds.Tables(0).Rows(0).Item("LABRESULT")
                    Else
                        chkLab = ModEnCrypt.CheckLAB2(txtLABCODE.Text)
                        If chkLab = True Then
                            tmpResultType = "2"
                            cboLabResult.Visible = False
                            If ds.Tables(0).Rows(0).Item("LABRESULT") = "" Then
                                txtLABRESULT.Text = ""
                            Else
                                txtLABRESULT.Text = ds.Tables(0).Rows(0).Item("LABRESULT")
                            End If
                        Else
                            tmpResultType = "0"
                            cboLabResult.Visible = False
                            If ds.Tables(0).Rows(0).Item("LABRESULT") = "" Then
                                txtLABRESULT.Text = "0.00"
                            Else
                                txtLABRESULT.Text = ds.Tables(0).Rows(0).Item("LABRESULT")
                            End If
                        End If
                    End If
                Else
                    ' Same mode choice when LABRESULT is NULL; the combo is shown, but no stored
                    ' value is selected in it.
                    chkLab = ModEnCrypt.CheckLAB(txtLABCODE.Text)
                    If chkLab = True Then
                        tmpResultType = "1"
                        cboLabResult.Visible = True

                    Else
                        chkLab = ModEnCrypt.CheckLAB2(txtLABCODE.Text)
                        If chkLab = True Then
                            tmpResultType = "2"
                            cboLabResult.Visible = False
                            txtLABRESULT.Text = ""
                        Else
                            tmpResultType = "0"
                            cboLabResult.Visible = False
                            txtLABRESULT.Text = "0.00"
                        End If
                    End If
                End If

                lblLABUNIT.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(ds.Tables(0).Rows(0).Item("LAB_CODE"))
                tmpUpdate = True

            End If
            ' Saving is allowed only once some ROWID has been picked.
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If

    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListViewAction()
    End Sub
    ''' <summary>
    ''' After the row is loaded, a click on column 5 (the shown result) opens an in-place editor
    ''' over that cell: cboLabResult for list results and TextBox2 for everything else. Rows whose
    ''' column 9 holds "2" are not edited here.
    ''' </summary>
    Private Sub ListView1_MouseClick(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Call ListViewAction()

        ' Display a ComboBox on the ListView Control to display the available choices.
        If tmpLabType = "2" Then Exit Sub
        Dim n As Integer
        CurrentItem = ListView1.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then Exit Sub
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        ' IndexOf gives the column number of the clicked subitem; clicks on other columns do
        ' nothing more.
        n = CurrentItem.SubItems.IndexOf(CurrentSB)
        Select Case n
            Case 5
                If tmpResultType = "1" Then
                    Dim left, top As Integer
                    ' LabResult reloads the combo's choices for the current code before the cell's
                    ' text is selected in it.
                    Call LabResult()
                    ' Subitem bounds are relative to the ListView, so its Left and Top are added
                    ' to place the editor on the form; the variable named top holds the cell width
                    ' and is passed as the width.
                    left = CurrentSB.Bounds.Left + 2
                    top = CurrentSB.Bounds.Width
                    cboLabResult.Visible = True
                    cboLabResult.SelectedValue = CurrentSB.Text
                    cboLabResult.SetBounds(left + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, top, CurrentSB.Bounds.Height)
                    cboLabResult.Focus()
                Else

                    Dim left, top As Integer
                    left = CurrentSB.Bounds.Left + 2
                    top = CurrentSB.Bounds.Width
                    TextBox2.Visible = True
                    TextBox2.Text = CurrentSB.Text
                    TextBox2.SetBounds(left + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, top, CurrentSB.Bounds.Height)
                    TextBox2.Focus()
                    TextBox2.SelectAll()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Enter commits and Esc discards. In number mode the text must parse as a Double and is
    ''' reformatted with "###0.00", so 7.5 becomes 7.50; a bad number marks the edit cancelled and
    ''' keeps the box open with its text selected.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                ' Enter key is pressed, keep changes
                If tmpResultType = "0" Then
                    Try
                        TextBox2.Text = (CDbl(TextBox2.Text).ToString("###0.00"))
                    Catch ex As Exception
                        bCancelEdit = True
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        TextBox2.SelectAll()
                        Exit Sub
                    End Try
                End If

                ' Clearing bCancelEdit before hiding lets TextBox2_LostFocus, reached as focus
                ' leaves the hidden box, write the value; Showdata then redraws the grid from the
                ' database.
                bCancelEdit = False
                e.Handled = True
                TextBox2.Hide()
                Call Showdata()
            Case Chr(27)
                ' Setting the flag first makes TextBox2_LostFocus skip the write and reset the
                ' flag.
                bCancelEdit = True
                ' Esc key is pressed, cancel changes
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    ''' <summary>
    ''' Writes the edited text into the grid cell and into LABRESULT of the row in tmpROWID, then
    ''' refreshes the panel through ListViewAction. When a cancel is pending it only resets
    ''' bCancelEdit, and focus returns to the list in both cases.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim tmpDup As String
        If bCancelEdit = False Then
            CurrentSB.Text = TextBox2.Text
            tmpDup = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
            If bCancelEdit = False Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " LABRESULT = '" & SqlText(TextBox2.Text) & "'", " ROWID = '" & tmpROWID & "'")
                Call ListViewAction()
            Else
                bCancelEdit = False
            End If
        Else
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub
    ''' <summary>
    ''' Lets the user choose another lab code through frmLabSearch; a non-empty sLAB_CODE after the
    ''' dialog is taken as the choice. Only an active price row (STATUS 1) fills the name, price,
    ''' unit, cost, entry mode and follow-up code. sLAB_CODE is then cleared so the next search
    ''' starts empty, and CheckData recolours the fields.
    ''' </summary>
    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click
        Dim tmpResult_Type As String = ""
        Dim frmLabSearch As New frmLabSearch
        frmLabSearch.ShowDialog()
        If sLAB_CODE <> "" Then
            txtLABCODE.Text = sLAB_CODE
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & Trim(txtLABCODE.Text) & "' AND STATUS = '1' ")
            If ds.Tables(0).Rows.Count > 0 Then
                ' Shows LAB_DESC followed by LAB_DESC_ENG in brackets.
                txtLAB.Text = ds.Tables(0).Rows(0).Item("LAB_DESC").ToString & " (" & ds.Tables(0).Rows(0).Item("LAB_DESC_ENG").ToString & ")"
                lblLabPrice.Text = ds.Tables(0).Rows(0).Item("LABPRICE").ToString
                lblLABUNIT.Text = ds.Tables(0).Rows(0).Item("UNIT").ToString
                tmpLABCOST = CDbl(ds.Tables(0).Rows(0).Item("LABCOST").ToString)
                tmpResultType = ds.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                tmpLABFU = ds.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                If tmpResultType = "1" Then
                    cboLabResult.Visible = True
                    Call LabResult()
                Else
                    cboLabResult.Visible = False
                End If

            End If

            txtLABPAY.Select()

        End If
        sLAB_CODE = ""

        Call CheckData()

    End Sub

    ''' <summary>
    ''' Binds cboLabResult to the l_lab_result rows for the code in txtLABCODE. LAB_DESC is both the
    ''' shown text and the value, so LABRESULT ends up holding the description text itself. The
    ''' first choice is selected, and when no rows exist the combo keeps its previous list.
    ''' </summary>
    Private Sub LabResult()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & txtLABCODE.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = ds.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_DESC"
                .SelectedIndex = 0
            End With

        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes the picked row after a Yes/No confirmation by setting STATUS_AF to 8, along
    ''' with the update time and vUSERID. If that row has LAB_TYPE 2, rows with SEQ equal to sSEQ
    ''' and LAB_PROFILE equal to its LAB_CODE are marked the same way.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        If MessageBox.Show("การลบข้อมูล LAB จะมีผลต่อผลสรุปยอดค่าใช้จ่าย ต้องกลับไปคำนวณค่าใช้จ่ายใหม่ ยืนยันการลบข้อมูล? " + _
                    "กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim ds As DataSet
        Dim tmpDup As String
        Dim result As Boolean
        ' The leading four-digit year of MySQL_Sysdate is lowered by 543 and the next ten
        ' characters are appended, giving the 14-character yyyyMMddHHmmss value stored in
        ' D_UPDATE.
        tmpDup = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        result = ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & tmpDup & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

        ' This check runs after the status change and does not filter on STATUS_AF, so the row
        ' just marked is still found.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " m_lab ", " WHERE ROWID = '" & tmpROWID & "' AND LAB_TYPE = '2' ")
        If ds.Tables(0).Rows.Count > 0 Then
            result = ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & tmpDup & "',USER_REC = '" & vUSERID & "' ", " SEQ = '" & sSEQ & "' AND LAB_PROFILE = '" & ds.Tables(0).Rows(0).Item("LAB_CODE") & "'")
        End If
        ' The panel is cleared and the grid reloaded; Showdata skips STATUS_AF 8, so the deleted
        ' row disappears.
        Call ClearDataLabFu()
        Call Showdata()
    End Sub
    ''' <summary>
    ''' Resets the edit panel, with the number fields set back to "0.00".
    ''' </summary>
    Private Sub ClearDataLabFu()
        txtDATE_SERV.Text = ""
        txtLABCODE.Text = ""
        txtLAB.Text = ""
        lblLabPrice.Text = ""
        txtLABPAY.Text = "0.00"
        cboLabResult.Visible = False
        txtLABRESULT.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Saves the picked row's result and, for one follow-up code, computes a second value stored in
    ''' a companion m_lab row with the same SEQ. Nothing is written unless DATE_SERV is filled and
    ''' CheckData leaves chkData True.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpLABCOST, tmpLABCOD, tmpLABPAY, tmpLABPRICE, tmpLABRESULT As String
        Dim tmpAUTOCOST, tmpFOLLOW_CODE, tmpDup, tmpLABTEST, tmpSTATUS_AF As String

        If txtDATE_SERV.Text.Replace("/", "").Replace(" ", "") = "" Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ไม่สามารถบันทึกได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Call CheckData()

        tmpLABTEST = tmpLABFU
        tmpLABCOD = txtLABCODE.Text
        tmpLABPAY = (txtLABPAY.Text)
        tmpLABPRICE = (lblLabPrice.Text)
        tmpLABCOST = CStr(Me.tmpLABCOST)
        tmpLABRESULT = ""
        ' List results are taken from the combo's SelectedValue; all other modes take
        ' txtLABRESULT.
        If ModEnCrypt.CheckLAB(txtLABCODE.Text) = False Then
            tmpLABRESULT = txtLABRESULT.Text
        Else
            If cboLabResult.SelectedValue = "" Then
                tmpLABRESULT = ""
            Else
                tmpLABRESULT = cboLabResult.SelectedValue
            End If

        End If


        tmpSTATUS_AF = ""
        ' Every save sets STATUS_AF to 2 together with D_UPDATE and USER_REC.
        tmpSTATUS_AF = "2"
        tmpDup = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))

        If chkData = False Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ กรุณาบันทึกข้อมูลให้ครบถ้วนก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " LABRESULT = '" & SqlText(tmpLABRESULT) & "',D_UPDATE = '" & tmpDup & "', STATUS_AF = '" & tmpSTATUS_AF & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")
            Catch ex As Exception
            End Try

            '<<<<<<<<<START GFR>>>>>>>>>>>>
            Dim s As String
            Dim top, bottom As Double
            Dim dsLAB As DataSet
            Dim tmpGFR As String = ""
            ' Runs only when vGFR is "0" and the follow-up code matches, using txtLABRESULT with
            ' tmpAge and tmpSex from SearchData. The value is 144 × (result ÷ k)^a × 0.993^age,
            ' where k is 0.9 for SEX 1 and 0.7 otherwise, and a switches to -1.299 above k. For
            ' example, SEX 1, result 1.2 and age 50 give 144 × 1.333^-1.299 × 0.993^50 ≈ 144 ×
            ' 0.688 × 0.704, about 69.75.
            If vGFR = "0" Then
                If tmpLABFU = "0581902" Then
                    tmpGFR = ""
                    If tmpSex = "1" Then
                        If CDbl(txtLABRESULT.Text) <= 0.9 Then
                            top = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ -0.411) * (0.993 ^ CDbl(tmpAge))
                            tmpGFR = top.ToString("0.00")
                        Else
                            top = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ -1.299) * (0.993 ^ CDbl(tmpAge))
                            tmpGFR = top.ToString("0.00")
                        End If

                    Else
                        If CDbl(txtLABRESULT.Text) <= 0.7 Then
                            top = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ -0.329) * (0.993 ^ CDbl(tmpAge))
                            tmpGFR = top.ToString("0.00")
                        Else
                            top = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ -1.299) * (0.993 ^ CDbl(tmpAge))
                            tmpGFR = top.ToString("0.00")
                        End If
                    End If

                    ' Looks for companion rows with the same PID and SEQ. When the query returns
                    ' more than one row, every row with that SEQ and the fixed code is updated in
                    ' place with zeroed amounts; otherwise a new row is inserted with
                    ' tmpDATE_SERV, the current user and fixed codes.
                    dsLAB = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) ", " WHERE PID = '" & SqlText(pPID) & "' AND SEQ = '" & tmpSEQ & "' AND LABFU_CODE = '0581904' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,ROWID")
                    If dsLAB.Tables(0).Rows.Count > 1 Then
                        Try
                            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " LABRESULT = '" & tmpGFR & "',PAYPRICE  = '0.00',PRICE = '0,00',COST = '0.00',D_UPDATE = '" & tmpDup & "', STATUS_AF = '1' ", "SEQ = '" & tmpSEQ & "' AND LAB_CODE = '0581904' ")
                        Catch ex As Exception
                        End Try
                    Else
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & tmpSEQ & "','" & tmpDATE_SERV & "','15','" & tmpGFR & "','" & tmpDup & "','" & vUSERID & "','0581904','0.00','0.00','0.00','07','2'")

                    End If

                End If

            End If

            ' The grid is reloaded so the saved result shows.
            Call Showdata()
        End If
    End Sub
    ''' <summary>
    ''' Validates the edit panel: chkData starts True, and each failed check clears it and paints
    ''' the field LightPink, while a passing field turns pale yellow (RGB 255,255,128). The checks
    ''' cover the service date, the lab code via CheckLABCODE, a non-negative number for non-list
    ''' results, and a selected value for list results; that last check changes no colour.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        If txtDATE_SERV.Text.Replace("/", "").Replace(" ", "") = False Then
            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        Else
            txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If ModEnCrypt.CheckLABCODE(txtLABCODE.Text) = False Then
            chkData = False
            txtLABCODE.BackColor = Color.LightPink
        Else
            txtLABCODE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If ModEnCrypt.CheckLAB(txtLABCODE.Text) = False Then
            If CInt(txtLABRESULT.Text) < 0 Then
                chkData = False
                txtLABRESULT.BackColor = Color.LightPink
            Else
                txtLABRESULT.BackColor = Color.FromArgb(255, 255, 128)
            End If
        Else
            If cboLabResult.SelectedValue = "" Then
                chkData = False
            End If
        End If

    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The Save button only delegates to SaveData.
        Call SaveData()
    End Sub



    ''' <summary>
    ''' Enter reformats the payment with "#,##0.00", so 1500 becomes 1,500.00, and moves on to
    ''' txtLABRESULT; unparseable text shows an error and stays selected.
    ''' </summary>
    Private Sub txtLABPAY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABPAY.KeyDown
        Try
            If e.KeyCode = 13 Then
                Try
                    txtLABPAY.Text = (CDbl(txtLABPAY.Text).ToString("#,##0.00"))
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABPAY.SelectAll()
                    Exit Sub
                End Try

                txtLABRESULT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same formatting when focus leaves the box, so the value is normalised however
    ''' the user moves on.
    ''' </summary>
    Private Sub txtLABPAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABPAY.Leave
        Try
            txtLABPAY.Text = (CDbl(txtLABPAY.Text).ToString("#,##0.00"))
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABPAY.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only number mode ("0") is formatted, as "#0.00", so 3 becomes 3.00; CheckData then recolours
    ''' the fields and focus jumps to Save. In list and free-text modes keys pass through untouched.
    ''' </summary>
    Private Sub txtLABRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown
        If tmpResultType = "0" Then
            Try
                If e.KeyCode = 13 Then
                    Try
                        txtLABRESULT.Text = (CDbl(txtLABRESULT.Text).ToString("#0.00"))
                        Call CheckData()
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLABRESULT.SelectAll()
                        Exit Sub
                    End Try

                    cmdSave.Focus()
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Leave counterpart of txtLABRESULT_KeyDown, again only in number mode.
    ''' </summary>
    Private Sub txtLABRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        If tmpResultType = "0" Then
            Try
                txtLABRESULT.Text = (CDbl(txtLABRESULT.Text).ToString("#0.00"))
                Call CheckData()
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLABRESULT.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Bulk update across all of m_lab, not only the current person. Rows with an empty LAB_CODE
    ''' get LAB_CODE, PRICE and COST from the l_labprice row whose LABFU_CODE equals their LABTEST,
    ''' and their PAYPRICE is set to 0.00.
    ''' </summary>
    Private Sub cmdUpdateLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateLab.Click
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab A JOIN l_labprice B ON(A.LABTEST = B.LABFU_CODE)", " A.LAB_CODE = B.LAB_CODE , A.PRICE = B.LABPRICE,A.COST = B.LABCOST,PAYPRICE = '0.00' ", "A.LAB_CODE = ''")
    End Sub

    ''' <summary>
    ''' A value chosen in the in-grid combo is written at once to LABRESULT of tmpROWID, then the
    ''' combo is hidden and the grid reloaded; Convert.ToString turns a missing value into an empty
    ''' string.
    ''' </summary>
    Private Sub cboLabResult_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabResult.SelectionChangeCommitted
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " LABRESULT = '" & SqlText(Convert.ToString(cboLabResult.SelectedValue)) & "'", " ROWID = '" & tmpROWID & "'")
        cboLabResult.Hide()
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Opens frmLAB_no_result; if pPID is set afterwards, that person is loaded the same way as a
    ''' PID search.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmLAB_no_result As New frmLAB_no_result
        frmLAB_no_result.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call ClearData()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Passes the current person to frmLabPrint through pPID and a header line in sName (names, PID
    ''' and age in years), and clears sName once the dialog closes.
    ''' </summary>
    Private Sub cmdPrintOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintOther.Click
        pPID = txtPID.Text
        sName = txtName.Text & "  " & txtLName.Text & " (" & pPID & ")    อายุ " & tmpAge & " ปี"
        Dim frmLabPrint As New frmLabPrint
        frmLabPrint.ShowDialog()
        sName = ""

    End Sub


    ''' <summary>
    ''' Each filter radio button reloads the grid so RadioButton1's empty-result filter is applied
    ''' or dropped.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Call Showdata()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Call Showdata()
    End Sub


End Class
