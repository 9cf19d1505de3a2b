''' <summary>
''' Records special preventive-service entries (rows of m_specialpp) for one person at a time and
''' keeps them in step with the person lookup. Every lookup path (PID, HN, CID, name, or a picker
''' dialog) resolves a person to the CID value stored in m_person, puts it in tmpCID and calls
''' SearchData, which fills the identity fields, sets the shared pPID and lists that person's
''' entries through Showdata. Clicking a listed entry loads it by ROWID into the entry fields and
''' switches the buttons from add mode to edit mode. Add inserts a new row, Save updates the
''' selected ROWID, and Delete sets STATUS_AF to '8' (a value every lookup here filters out) and
''' writes an m_data_correct row. A separate button copies matching rows from a second database into
''' my_specialpp and counts the people who have no local entry for them.
''' </summary>
Public Class frmSpecialPP
    ''' <summary>
    ''' Holds the CID value exactly as read from an m_person row, so SearchData can query by it.
    ''' SearchData then replaces it with the text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set by pressing Enter in txtCID. While it is True, txtCID_Leave skips its own lookup, so the
    ''' same CID is not searched twice. Nothing in this class sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person ("1" or "2"). ShowImage reads it to pick the default picture
    ''' when the database has no stored image.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Whole years of the loaded person's age as text, set by SearchData together with tmpAgeM and
    ''' tmpAgeD.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' SEQ column of the history row picked in ListView1. If it is not empty, cmdSave refuses any
    ''' service unit other than vHcode.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' Overwritten for every row in DisplayData, so after a refresh it holds the short-form date of
    ''' the last row listed.
    ''' </summary>
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the history row picked in ListView1. cmdSave and cmdDel use it as the key of their
    ''' updates.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Code of the item last picked in the ListView5 code list. It keeps its value when nothing is
    ''' selected.
    ''' </summary>
    Dim tmpCode As String = ""
    ''' <summary>
    ''' Filled by ListView1Action. cmdAdd and cmdSave declare local variables with the same name, so
    ''' they do not read this field.
    ''' </summary>
    Dim tmpComCode As String = ""
    ''' <summary>
    ''' Escape anywhere this handler receives it closes the pop-up code list (ListView5).
    ''' </summary>
    Private Sub frmSpecialPP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the form in add mode: fills the provider combo, builds the columns of both lists,
    ''' focuses the search field chosen by vPSEARCH, and shows or hides the data-error button.
    ''' </summary>
    Private Sub frmSpecialPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""
        ListView5.Visible = False
        cmdSave.Enabled = False
        cmdDel.Enabled = False

        ' Lists only providers with STATUS '1', sorted by NAME. Each display text is "code :
        ' prename+name lname", and an empty string stands in when the prename join finds nothing.
        Dim dsProvider As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Starts on the default provider vPROVIDER_ID, and the text box below mirrors it.
                ' If no provider row exists, the combo is left unbound but the text box is still
                ' filled.
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        txtPROVIDER.Text = vPROVIDER_ID

        'ประวัติบริการ
        With ListView1
            ' The zero-width columns ROWID (index 0), raw DATE_SERV (index 1) and SEQ (index 8)
            ' are hidden. ListView1Action reads sub-items 0 and 8, so this column order must match
            ' the order in which DisplayData adds sub-items.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ/ผู้บันทึก", 250, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'Error
        With ListView5
            ' Two columns (code and description) for the pop-up list of service codes that
            ' txtCOMSERVICE fills as the user types.
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        ' vPSEARCH picks the first field to focus: "1" PID, "2" HN, "3" CID, "4" name. Any other
        ' value leaves focus where it is.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        cmdDel.Enabled = False
        cmdSave.Enabled = False
        cmdAdd.Enabled = True

        ' Runs once at load. Later adds and saves do not call it again, so the button's visibility
        ' reflects the state at form open.
        CheckError()
    End Sub
    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal by doubling backslashes and single quotes.
    ''' For example, O'Brien\x becomes O''Brien\\x, and Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub CheckError()
        ' The button is visible only if at least one m_specialpp row has STATUS_AF '0'. That is
        ' the same status DisplayData paints orange.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_specialpp  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the person detail form for the PID typed in the field, passing it through the shared
    ''' pPID. pPID is cleared afterwards.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' frmPersonAdd reads the global pPID, so it must be set before ShowDialog and cleared
        ' after the dialog returns.
        pPID = txtPID.Text
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
        pPID = ""
    End Sub

    ''' <summary>
    ''' The home-search dialog leaves the chosen PID in the global pPID. An empty pPID means the
    ''' dialog was closed without a choice.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        Dim dsx As DataSet
        If pPID <> "" Then
            dsx = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            ' Only an exact single match is loaded. Two or more rows with the same PID show an
            ' error, and zero rows show a not-found warning.
            If dsx.Tables(0).Rows.Count = 1 Then
                tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
                ' After a successful load, focus jumps straight to the service date so entry can
                ' begin.
                txtDATE_SERV.Select()
            ElseIf dsx.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Return
        End If
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile is a shared value set before opening frmErrorList. The list form may leave a
        ' chosen PID in pPID, which is then loaded like a PID search.
        ckFile = "SPECIALPP"
        Dim frm As New frmErrorList
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID

            Dim dsx As DataSet
            Try
                dsx = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text & "'  AND STATUS_AF <> '8' ")
                If dsx.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString

                    Call SearchData()
                ElseIf dsx.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID and then lists their entries. Callers must
    ''' put the raw CID from an m_person row into tmpCID first. If no row matches, only the cleared
    ''' fields remain and the history list keeps its old content.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Dim dsx As DataSet
        Dim tmpPrename As String = ""
        ' Removed people (STATUS_AF '8') are excluded. If several rows share the CID, the first
        ' row returned is used.
        dsx = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If dsx.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsx.Tables(0).Rows(0).Item("PID").ToString
            ' pPID and hHID are shared globals. Showdata, cmdAdd and the duplicate check read
            ' pPID, so it must be set here before Showdata runs.
            pPID = txtPID.Text
            hHID = dsx.Tables(0).Rows(0).Item("HID").ToString
            If IsDBNull(dsx.Tables(0).Rows(0).Item("HN")) = False Then
                txtHN.Text = dsx.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If IsDBNull(dsx.Tables(0).Rows(0).Item("CID")) = False Then
                ' The CID on screen is the stored value passed through Decode. tmpCID is then
                ' replaced with that displayed text.
                txtCID.Text = Decode(dsx.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            'ชื่อ-นามสกุล
            If IsDBNull(dsx.Tables(0).Rows(0).Item("PRENAME")) = False Then
                tmpPrename = dsx.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The prename code is turned into its text and put directly in front of the first
                ' name, with no space, in the single name box.
                tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
            Else
                tmpPrename = Nothing
            End If

            If IsDBNull(dsx.Tables(0).Rows(0).Item("NAME")) = False Then
                txtName.Text = tmpPrename & Decode(dsx.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If IsDBNull(dsx.Tables(0).Rows(0).Item("LNAME")) = False Then
                txtLName.Text = Decode(dsx.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If IsDBNull(dsx.Tables(0).Rows(0).Item("SEX")) = False Then
                ' Only codes "1" and "2" set the sex text. Any other non-null code leaves txtSex
                ' as it was, because ClearData does not clear that box.
                tmpSex = dsx.Tables(0).Rows(0).Item("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If IsDBNull(dsx.Tables(0).Rows(0).Item("BIRTH")) = False _
            And dsx.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is read as an eight-digit yyyyMMdd string, and 543 is added to its year
                ' before parsing. For example, "19900315" becomes "25330315", which is then parsed
                ' with the current culture.
                Dim tmpBIRTH As String = CDbl(dsx.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsx.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

                Dim TESTdate As DateTime = DateTime.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' CheckDate receives the parsed date as dd/MM/yyyy. If it rejects the date, the
                ' age box shows the invalid-birthdate text and the birth box stays empty.
                If CheckDate(TESTdate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim MyDate As DateTime = DateTime.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim ageY As Integer = 0
                    Dim ageM As Integer = 0
                    Dim ageD As Integer = 0
                    Dim ageDifference As TimeSpan
                    Dim ageAsDate As DateTime
                    Dim age As String = Nothing

                    ' A birth date at or after the current time is treated as invalid rather than
                    ' producing a negative age.
                    If MyDate < DateTime.Now Then
                        ageDifference = (DateTime.Now - MyDate)
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, so one is subtracted from year, month and day. For example, 400
                        ' days gives 5 February of year 2, which is shown as 1 year 1 month 4
                        ' days.
                        ageAsDate = New DateTime(ageDifference.Ticks)
                        ageY = ageAsDate.Year - 1
                        ageM = ageAsDate.Month - 1
                        ageD = ageAsDate.Day - 1

                        txtAGE.Text = ageY.ToString & " ปี " & ageM.ToString & " เดือน " & ageD.ToString & " วัน "
                        tmpAge = ageY.ToString
                        tmpAgeM = ageM.ToString
                        tmpAgeD = ageD.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", pictures come from files in the PicPer folder, tried in this
            ' order: PID.png, PID.jpg, CID.png, CID.jpg. If none exists, a default picture is
            ' chosen by sex. Any other vImage value loads the picture from the database through
            ' ShowImage.
            If ModVariable.vImage = "0" Then
                'ตรวจสอบรูปภาพ
                If System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text & ".jpg")
                Else
                    If dsx.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "woman.png")
                    End If
                End If
            Else
                Call ShowImage()
            End If

            ' Edit and delete stay off until an entry is picked from the history list.
            cmdSave.Enabled = False
            cmdDel.Enabled = False

            Call Showdata()
        End If
    End Sub
    ''' <summary>
    ''' Loads the person's picture from the IMG bytes in m_image_person, matched on the CID shown in
    ''' txtCID. If there is no row, a default picture is used based on tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If dsx.Tables(0).Rows.Count > 0 Then
            Try
                Dim imgDisplay As Image
                ' The bytes are wrapped in a MemoryStream for Image.FromStream. If the data is not
                ' a readable image, the exception is swallowed and the previous picture stays.
                Dim getbytes As Byte() = dsx.Tables(0).Rows(0).Item("IMG")
                Dim streamimage As New System.IO.MemoryStream(getbytes)
                imgDisplay = Image.FromStream(streamimage)
                PictureBox1.Image = imgDisplay
                streamimage.Close()
            Catch ex As Exception

            End Try
        Else
            ' Any sex code other than "1", including an empty one, gets the female default
            ' picture.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(ModVariable.PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears only the identity text boxes. The sex box, the picture, the history list and the
    ''' entry fields are left as they are.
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
    ''' Lists every non-removed m_specialpp row for the shared pPID, newest DATE_SERV first, and
    ''' shows the count.
    ''' </summary>
    Private Sub Showdata()
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If dsx.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsx)

            ' The count is shown with a thousands separator. For example, 1234 rows gives 1,234.
            Label2.Text = "จำนวน " & dsx.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows the list is emptied here, because DisplayData, which normally clears
            ' it, is not called.
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 with one item per row. The item text is ROWID, followed by eight
    ''' sub-items in the same order as the columns created in the Load handler.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim mArray As String() = Nothing
        Dim msg As String = ""
        Dim j As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For j = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(j)
                    Dim lvi As ListViewItem
                    lvi = ListView1.Items.Add(.Item("ROWID"))
                    If IsDBNull(.Item("DATE_SERV")) = False Then
                        lvi.SubItems.Add(.Item("DATE_SERV"))
                        ' The stored yyyyMMdd date gets 543 added to its year and is shown as "d
                        ' MMM yyyy". For example, "20230115" is parsed from "25660115".
                        lvi.SubItems.Add(DateTime.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDATESERV = DateTime.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If

                    ' SERVPLACE "1" is shown as inside the unit. Every other value is shown as
                    ' outside the unit.
                    If .Item("SERVPLACE") = "1" Then
                        lvi.SubItems.Add("ในหน่วยฯ")
                    Else
                        lvi.SubItems.Add("นอกหน่วยฯ")
                    End If
                    If IsDBNull(.Item("PPSPECIAL")) = False Then
                        lvi.SubItems.Add(.Item("PPSPECIAL"))
                        ' Each row costs separate name lookups for the service code, the hospital
                        ' and the provider, so refresh time grows with the number of rows.
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(.Item("PPSPECIAL")))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("PPSPLACE")))

                    If IsDBNull(.Item("PROVIDER")) = False Then
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    If IsDBNull(.Item("CODE_ID")) = False Then
                        lvi.SubItems.Add(.Item("CODE_ID"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    ' Even-indexed rows get a light stripe. The STATUS_AF check below runs
                    ' afterwards, so an orange error row overrides the stripe.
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
            ' On any error the message is shown with the caption "Error002", and the rows added so
            ' far stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter with a PID looks the person up by PID. Enter on an empty box moves focus on to HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' The typed PID is escaped before being placed in the query. Exactly one match
                    ' is required before SearchData runs.
                    Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If dsx.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf dsx.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' On no match the identity fields are cleared, so stale data from the
                        ' previous person is not left beside the warning.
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
    ''' Same flow as the PID box but matched on HN. An empty HN moves focus on to the CID box.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlEscape(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If dsx.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf dsx.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' Enter in the masked CID box searches by the typed number. If the box is blank after removing
    ''' mask underscores and spaces, focus moves to the name box.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                    Exit Sub
                End If
                ' The typed digits go through Encode before being compared with the stored CID.
                ' The row's CID value, not the typed text, is what SearchData then searches for.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ' With no match, the user can choose to open frmPersonAdd to register the
                    ' person. Answering No leaves the form unchanged.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim tmpCIDAdd As String = ""
                        tmpCIDAdd = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box, but only while no Enter has been pressed
    ''' in it.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            ' Unlike the Enter handler, there is no blank check here, so an empty box is also
            ' looked up and can lead to the add-person prompt.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCIDAdd As String = ""
                    tmpCIDAdd = txtCID.Text
                    Call ClearData()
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
    ''' A name search runs only while the PID and CID boxes are empty and the shared SearchForm is
    ''' empty. This stops name typing from replacing a person already found.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' frmNameSearch reads the name from the global vName and returns the
                        ' chosen PID in pPID. vName is cleared after the dialog closes.
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""


                        If pPID <> "" Then
                            Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dsx.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString

                                Call SearchData()
                            ElseIf dsx.Tables(0).Rows.Count > 1 Then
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
    ''' Same as the name search, but it passes both vName and vLname so the dialog can match on
    ''' first and last name together.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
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
                            Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dsx.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString

                                Call SearchData()
                            ElseIf dsx.Tables(0).Rows.Count > 1 Then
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
    ''' Enter validates the dd/MM/yyyy service date with CheckDate and rejects future dates. On
    ''' success it moves to the service code box, and an empty date also moves on.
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
                    End If

                    ' The text is converted to a Date using the current culture, then moved back
                    ' 543 years before the today check. For example, "15/01/2566" is checked as
                    ' "20230115".
                    Dim strdate As Date = txtDATE_SERV.Text
                    Dim dateChk As Date = strdate.AddYears(-543)

                    If CheckDateToday(dateChk.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                End If
                txtCOMSERVICE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Repeats the date checks when focus leaves the box. On failure it only clears the box and
    ''' does not take focus back.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            End If

            Dim strdate As Date = txtDATE_SERV.Text
            Dim dateChk As Date = strdate.AddYears(-543)

            If CheckDateToday(dateChk.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter in the picker copies its date into the text box as dd/MM/yyyy and hands focus to that
    ''' box, where the usual date checks apply.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                txtDATE_SERV.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the picker copies its value and runs the future-date check. A valid date moves focus
    ''' on to the service code.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Dim strdate As Date = txtDATE_SERV.Text
        Dim dateChk As Date = strdate.AddYears(-543)

        If CheckDateToday(dateChk.ToString("yyyyMMdd")) = False Then
            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Clear()
        Else
            txtCOMSERVICE.Select()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the text box in step with every change in the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' ppspecialform is set before frmComServiceList opens. The dialog returns the chosen code in
    ''' cCOMACTIVITY, which is then copied here together with its name.
    ''' </summary>
    Private Sub cmdCOMACTIVITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOMACTIVITY.Click
        ppspecialform = True
        Dim frm As New frmComServiceList
        frm.ShowDialog()
        txtCOMSERVICE.Text = cCOMACTIVITY
        lblCOMSERVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
    End Sub

    ''' <summary>
    ''' Down arrow moves into the code list and selects its first item. Enter confirms the typed
    ''' code, refreshes the list and moves to the service-place box.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            End If
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ' With an empty list this line raises an exception, which is swallowed, so nothing
                ' happens.
                ListView5.Items(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                ListView5.Visible = False

                lblCOMSERVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)

                ' The name label is looked up before the code is upper-cased, so the lookup uses
                ' the text as typed.
                txtCOMSERVICE.Text = txtCOMSERVICE.Text.ToUpper
                ' Active codes (STATUS '1') match when the code starts with the input or the
                ' description contains it, after spaces are removed. For example, "1b 0" searches
                ' codes starting "1B0".
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & SqlEscape(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%' OR PPSPECIAL_DESC LIKE '%" & SqlEscape(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayData2(ds)
                Else
                    ListView5.Items.Clear()
                End If

                txtPPPLACE.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Any key other than Enter or Escape shows the code list and re-runs the same search. An empty
    ''' box leaves the list as it was.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyUp
        Try
            If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Escape Then

                If txtCOMSERVICE.Text.Length > 0 Then
                    ListView5.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & SqlEscape(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%' OR PPSPECIAL_DESC LIKE '%" & SqlEscape(Trim(txtCOMSERVICE.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Call DisplayData2(ds)
                    Else
                        ListView5.Items.Clear()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView5 with code and description, showing "-" for nulls. Rows with STATUS "0" are
    ''' shaded pink.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim mArray As String() = Nothing
        Dim j As Integer
        Cursor.Current = Cursors.WaitCursor

        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For j = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(j)
                    Dim lvi As ListViewItem
                    If IsDBNull(.Item("PPSPECIAL_CODE")) = False Then
                        lvi = ListView5.Items.Add(.Item("PPSPECIAL_CODE"))
                    Else
                        lvi = ListView5.Items.Add("-")
                    End If

                    If IsDBNull(.Item("PPSPECIAL_DESC")) = False Then
                        lvi.SubItems.Add(.Item("PPSPECIAL_DESC"))
                    Else
                        lvi.SubItems.Add("-")
                    End If

                    If .Item("STATUS") = "0" Then
                        lvi.BackColor = Color.LightPink
                    End If
                End With
            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected code into txtCOMSERVICE and shows its name. With several items selected,
    ''' the last one wins, and with none selected, the previous tmpCode is written again.
    ''' </summary>
    Private Sub ListView5Action()
        For j = 0 To ListView5.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView5.SelectedItems(j)
            tmpCode = lvi.SubItems(0).Text
        Next
        txtCOMSERVICE.Text = tmpCode
        lblCOMSERVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
    End Sub
    ''' <summary>
    ''' A mouse click takes the selection and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Selection changes, including moves with the arrow keys, update the code box at once while
    ''' the list stays open.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub
    ''' <summary>
    ''' Enter takes the selection, closes the list and moves to the provider box if it is empty,
    ''' otherwise to Save.
    ''' </summary>
    Private Sub ListView5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False
                If txtPROVIDER.Text.Replace("_", "") = "" Then
                    txtPROVIDER.Select()
                Else
                    cmdSave.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter maps "1" to checking the in-unit option. "2" only unchecks the in-unit option and does
    ''' not check the other one. Focus then moves to the service-unit box.
    ''' </summary>
    Private Sub txtPPPLACE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPPPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' cmdAdd reads optPPPLACE1.Checked, not this text, to decide whether a service
                ' unit is required.
                If txtPPPLACE.Text = "1" Then
                    optPPPLACE1.Checked = True
                ElseIf txtPPPLACE.Text = "2" Then
                    optPPPLACE1.Checked = False
                End If
                txtVACCINEPLACE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clicking either option writes its code ("1" or "2") into the text box that cmdAdd and
    ''' cmdSave store as SERVPLACE.
    ''' </summary>
    Private Sub optPPPLACE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPPPLACE1.Click
        txtPPPLACE.Text = "1"
    End Sub

    Private Sub optPPPLACE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPPPLACE2.Click
        txtPPPLACE.Text = "2"
    End Sub
    ''' <summary>
    ''' The hospital search dialog returns its choice in the global vTmpHcode. It is copied,
    ''' cleared, and its name is shown.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
    End Sub
    ''' <summary>
    ''' Enter checks the service-unit code with CheckHOSP. A blank code passes. Failure paints the
    ''' box pink and keeps focus there, while success restores the yellow background, shows the name
    ''' and moves to the provider box.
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
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same check on leaving the box, so a bad code cannot be left behind by tabbing away.
    ''' </summary>
    Private Sub txtVACCINEPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVACCINEPLACE.Leave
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
    ''' Copies the provider chosen in the combo into the text box that Add and Save read.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' Enter accepts the provider code only if CheckPROVIDER passes, then syncs the combo. Focus
    ''' goes to Save in edit mode or Add in add mode.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text

                        If cmdSave.Enabled = True Then
                            cmdSave.Focus()
                        ElseIf cmdAdd.Enabled = True Then
                            cmdAdd.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new entry for the person in pPID after checks, in this order: date, code present,
    ''' code valid, place type, service unit when the in-unit option is checked, and provider.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณาวันที่รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtCOMSERVICE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายการ การรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If CheckPPSPECIAL(txtCOMSERVICE.Text) = False Then
            MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCOMSERVICE.Select()
            txtCOMSERVICE.SelectAll()
            Exit Sub
        End If

        If txtPPPLACE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPPPLACE.Select()
            Exit Sub
        End If

        If optPPPLACE1.Checked = True Then
            If txtVACCINEPLACE.Text.Replace("_", "") = "" Then
                MessageBox.Show("กรุณากำหนดหน่วยบริการที่รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtVACCINEPLACE.Select()
                Exit Sub
            End If
            ' An in-unit entry whose service unit is this hospital (vHcode) is refused, because
            ' that service has to be recorded elsewhere.
            If txtVACCINEPLACE.Text.Replace("_", "") = vHcode Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากให้บริการเอง ต้องไปบันทึกหน้าบริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtVACCINEPLACE.Select()
                txtVACCINEPLACE.SelectAll()
                Exit Sub
            End If
        End If

        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการ หรือผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If

        Dim tmpComCode As String
        Dim tmpProviderCode As String
        Dim tmpD_Update As String

        Dim tmpDateServ As String
        Dim tmpPresPlace As String

        tmpComCode = txtCOMSERVICE.Text.Replace("_", "")
        tmpProviderCode = txtPROVIDER.Text
        ' The server time text has its first four characters shifted down by 543, and the next ten
        ' characters are kept unchanged. For example, a value starting "2566" becomes "2023".
        tmpD_Update = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The on-screen date is turned into yyyyMMdd and its year lowered by 543. For example,
        ' "15/01/2566" becomes "25660115", then "20230115", the stored form that DisplayData
        ' converts back.
        Dim d As Date = CDate(txtDATE_SERV.Text)
        tmpDateServ = d.ToString("yyyyMMdd")
        tmpDateServ = CDbl(tmpDateServ.ToString.Substring(0, 4)) - 543 & tmpDateServ.ToString.Substring(4, 4)

        tmpPresPlace = txtPPPLACE.Text.Replace("_", "")

        Dim tmpStatus As String = "2"
        ' An entry with the same person, date and code that has not been removed blocks the
        ' insert.
        Dim dsCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & tmpDateServ & "' AND PPSPECIAL = '" & SqlEscape(tmpComCode) & "' AND STATUS_AF <> '8'")
        If dsCheck.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' New rows get an empty SEQ, STATUS_AF '2', this hospital as HOSPCODE and the current
            ' user as USER_REC. Insert errors are swallowed, and the form still clears and
            ' refreshes.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','','" & tmpDateServ & "','" & SqlEscape(tmpPresPlace) & "','" & SqlEscape(tmpComCode) & "','" & SqlEscape(txtVACCINEPLACE.Text) & "','" & SqlEscape(tmpProviderCode) & "','" & tmpD_Update & "','" & vUSERID & "','" & tmpStatus & "'")
        Catch ex As Exception

        End Try

        Call ClearDataPP()
        Call Showdata()
    End Sub
    ''' <summary>
    ''' Resets the entry fields, puts the default provider back in both the text box and the combo,
    ''' and returns the buttons to add mode.
    ''' </summary>
    Private Sub ClearDataPP()
        txtDATE_SERV.Text = ""
        txtCOMSERVICE.Text = ""
        txtPPPLACE.Text = ""
        optPPPLACE1.Checked = False
        optPPPLACE2.Checked = False
        lblCOMSERVICE.Text = ""
        txtVACCINEPLACE.Text = ""
        lblVACCINEPLACE.Text = ""

        txtPROVIDER.Text = vPROVIDER_ID
        cboPROVIDER.SelectedValue = txtPROVIDER.Text

        cmdDel.Enabled = False
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads ROWID and SEQ from the hidden columns of the clicked row, reloads that full row from
    ''' m_specialpp, and fills the entry fields for editing.
    ''' </summary>
    Private Sub ListView1Action()
        For j = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(j)
            tmpROWID = lvi.SubItems(0).Text
            tmpSEQ = lvi.SubItems(8).Text
        Next

        Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_specialpp ", " WHERE ROWID = '" & tmpROWID & "'")
        If dsp.Tables(0).Rows.Count > 0 Then
            ' DATE_SERV gets 543 added to its year and is shown as dd/MM/yyyy, the reverse of the
            ' conversion done in cmdAdd and cmdSave.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(dsp.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsp.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtCOMSERVICE.Text = dsp.Tables(0).Rows(0).Item("PPSPECIAL")
            tmpComCode = txtCOMSERVICE.Text
            lblCOMSERVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)

            ' SERVPLACE "1" checks the in-unit option. Every other value is shown as "2".
            If dsp.Tables(0).Rows(0).Item("SERVPLACE") = "1" Then
                txtPPPLACE.Text = "1"
                optPPPLACE1.Checked = True
            Else
                txtPPPLACE.Text = "2"
                optPPPLACE2.Checked = True
            End If

            txtVACCINEPLACE.Text = dsp.Tables(0).Rows(0).Item("PPSPLACE")
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)

            txtPROVIDER.Text = dsp.Tables(0).Rows(0).Item("PROVIDER")
            cboPROVIDER.SelectedValue = txtPROVIDER.Text

            ' A loaded row switches the form to edit mode: Save and Delete are enabled and Add is
            ' disabled until ClearDataPP runs.
            cmdDel.Enabled = True
            cmdSave.Enabled = True
            cmdAdd.Enabled = False
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub


    ''' <summary>
    ''' Updates the selected ROWID after checks similar to cmdAdd's. Here a service unit is always
    ''' required, and rows with a SEQ must keep vHcode as their unit.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณาวันที่รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtCOMSERVICE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายการ การรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If CheckPPSPECIAL(txtCOMSERVICE.Text) = False Then
            MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCOMSERVICE.Select()
            txtCOMSERVICE.SelectAll()
            Exit Sub
        End If

        If txtPPPLACE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPPPLACE.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดหน่วยบริการที่รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If
        If tmpSEQ <> "" And txtVACCINEPLACE.Text <> vHcode Then
            MessageBox.Show("ไม่สามารถแก้ไขหน่วยบริการได้ เนื่องจากเป็นการบันทึกการให้บริการเอง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            Exit Sub
        End If

        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการ หรือผู้บีนทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If
        Dim tmpComCode As String
        Dim tmpProviderCode As String
        Dim tmpD_Update As String

        Dim tmpDateServ As String
        Dim tmpPresPlace As String

        tmpComCode = txtCOMSERVICE.Text.Replace("_", "")
        tmpProviderCode = txtPROVIDER.Text
        tmpD_Update = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Converts the on-screen date the same way as cmdAdd. The update below writes code, place
        ' type, provider, timestamp and STATUS_AF '2', but not DATE_SERV or PPSPLACE.
        Dim d As Date = CDate(txtDATE_SERV.Text)
        tmpDateServ = d.ToString("yyyyMMdd")
        tmpDateServ = CDbl(tmpDateServ.ToString.Substring(0, 4)) - 543 & tmpDateServ.ToString.Substring(4, 4)

        tmpPresPlace = txtPPPLACE.Text.Replace("_", "")

        Try
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp", " PPSPECIAL = '" & SqlEscape(tmpComCode) & "',SERVPLACE = '" & SqlEscape(tmpPresPlace) & "',PROVIDER = '" & SqlEscape(tmpProviderCode) & "',D_UPDATE = '" & tmpD_Update & "', STATUS_AF = '2' ", "ROWID = '" & SqlEscape(tmpROWID) & "'")
        Catch ex As Exception

        End Try

        Call ClearDataPP()
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Deletes the selected entry by setting STATUS_AF to '8', then records the change in
    ''' m_data_correct. The current default provider (vPROVIDER_ID) must have a CID.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim cid As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If cid = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            Dim tmpDateServ As String
            ' The date is taken from the entry fields filled by ListView1Action and converted to
            ' the stored yyyyMMdd form, as in cmdAdd.
            Dim d As Date = CDate(txtDATE_SERV.Text)
            tmpDateServ = d.ToString("yyyyMMdd")
            tmpDateServ = CDbl(tmpDateServ.ToString.Substring(0, 4)) - 543 & tmpDateServ.ToString.Substring(4, 4)

            Dim tmpD_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            'ลบ
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp", " STATUS_AF = '8', D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

            ' Builds a JSON-like record with '#' standing in for quotes, for example
            ' {#HOSPCODE#:#…#,#PID#:#…#}. PPSPECIAL carries the code's name from the label, not
            ' the code itself.
            Dim tmpdata As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#DATE_SERV#:#" & tmpDateServ & "#,#PPSPECIAL#:#" & lblCOMSERVICE.Text & "#,#EDITOR_CID#:#" & cid & "#}"
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','SPECIALPP','" & SqlEscape(tmpdata) & "','" & tmpD_Update & "','1'")


            ' Stamps the time and user on every row of this person with the same service date,
            ' including the row just removed.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp", " D_UPDATE = '" & tmpD_Update & "',USER_REC = '" & vUSERID & "' ", "PID = '" & txtPID.Text & "' AND DATE_SERV = '" & tmpDateServ & "'")

            cmdDel.Enabled = False
            txtCOMSERVICE.Text = ""
            lblCOMSERVICE.Text = ""

            Call ClearDataPP()
            Call Showdata()
        End If
    End Sub

    ''' <summary>
    ''' Reads the connection settings stored in row '01' of l_config_mypcu_pro into ClsDataAccess3
    ''' before querying the second database. If that row is missing, nothing else runs and no
    ''' message is shown.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        Dim Host As String = ""
        Dim Usernane As String = ""
        Dim Pass As String = ""
        Dim mPort As String = ""
        Dim db As String = ""

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Host = ds.Tables(0).Rows(0).Item("HOST")
            Usernane = ds.Tables(0).Rows(0).Item("USERNAME")
            Pass = ds.Tables(0).Rows(0).Item("PASSWORD")
            mPort = ds.Tables(0).Rows(0).Item("PORT")
            db = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = Host
            ClsDataAccess3.G_DBPortServer3 = mPort
            ClsDataAccess3.G_DBUserName3 = Usernane
            ClsDataAccess3.G_DBPassword3 = Pass
            ClsDataAccess3.G_DBName3 = db

            ' my_specialpp is emptied first, so it holds only the result of this run.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_specialpp")

            ' Fetches entries recorded by other hospitals where the recording hospital is also the
            ' service place, for people whose CID is listed by this hospital with TYPEAREA 1, 3 or
            ' 5 and DISCHARGE '9'.
            Dim dsOnline As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE,B.CID,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE", "m_specialpp A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND A.HOSPCODE = PPSPLACE AND B.CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' )  AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")
            If dsOnline.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dsOnline.Tables(0).Rows.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_specialpp (HOSPCODE,CID,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE)", "'" & dsOnline.Tables(0).Rows(i).Item("HOSPCODE") & "','" & dsOnline.Tables(0).Rows(i).Item("CID") & "','" & dsOnline.Tables(0).Rows(i).Item("DATE_SERV") & "','" & dsOnline.Tables(0).Rows(i).Item("SERVPLACE") & "','" & dsOnline.Tables(0).Rows(i).Item("PPSPECIAL") & "','" & dsOnline.Tables(0).Rows(i).Item("PPSPLACE") & "'")

                Next
                ' The left join with C.PID IS NULL keeps copied entries that have no local row
                ' with the same person, code and date. Grouping by PID makes the message count
                ' people, not entries.
                Dim dsOnline2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_specialpp A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_specialpp C ON(B.PID = C.PID AND A.PPSPECIAL = C.PPSPECIAL AND A.DATE_SERV = C.DATE_SERV ) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID")
                If dsOnline2.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & dsOnline2.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The dialog may leave a PID in pPID. That person is then loaded the same way as a PID search.
    ''' </summary>
    Private Sub cmdPPother_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPPother.Click
        Dim frm As New frmSpecialppOut
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID

            Dim dsx As DataSet
            dsx = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text & "'  AND STATUS_AF <> '8' ")
            If dsx.Tables(0).Rows.Count = 1 Then
                tmpCID = dsx.Tables(0).Rows(0).Item("CID").ToString

                Call SearchData()
            ElseIf dsx.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call ClearData()
                Exit Sub
            End If

        Else
            Exit Sub
        End If

    End Sub

End Class
