' Looks up one person record in m_person by PID, HN, encoded CID or a name-search dialog, fills
' the form's header fields, and lists that person's m_surveillance rows in ListView1. Each lookup
' path ends by putting the stored CID into tmpCID and calling SearchData. SearchData clears the
' fields, reloads the row by CID, decodes the encoded columns, computes the age and loads a photo.
' It also sets pPID before ShowData queries the surveillance rows by it. Enter on an empty key
' field moves focus along PID, HN, CID, then name. Shared fields such as tmpCID, pPID, vName,
' vLname, tmpSex and tmpEnter carry state between handlers and the search and add dialogs.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Globalization

Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside the single-quoted literals that the
    ''' WHERE clauses below build by concatenation, e.g. O'Neil becomes O''Neil; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

#Region "text key enter"

    ''' <summary>
    ''' Enter with a PID runs an exact match on m_person, skipping rows whose STATUS_AF is '8'.
    ''' Exactly one match loads the person, several only warn and leave the form as is, and none
    ''' warns and clears the fields. Enter on an empty box moves focus to txtHN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            Dim ds As DataSet
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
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
    ''' Same flow as the PID handler but matching HN; an empty box sends focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            Dim ds As DataSet
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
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

    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter has handled this CID, so txtCID_Leave does not run the same
                ' lookup again when focus moves away.
                tmpEnter = True
                ' Underscores and spaces are stripped before testing, so a box holding only mask
                ' placeholders counts as empty and focus moves to txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet
                    ' The stored CID is encoded, so the cleaned input is encoded with
                    ' ModEnCrypt.Encode and compared to the column as is; the returned CID, still
                    ' encoded, goes into tmpCID for SearchData.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' With no match the user may choose to add a person: Yes clears the form,
                        ' sets tmpAdd and opens frmPersonAdd modally; No leaves the typed CID in
                        ' place.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & ControlChars.CrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim tmp As String = ""
                            tmp = txtCID.Text
                            ClearData()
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
    ''' Repeats the CID lookup when focus leaves the box after typing, but only while tmpEnter is
    ''' False, so a lookup already done by Enter is not run twice.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim tmp As String = ""
                        tmp = txtCID.Text
                        ClearData()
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

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The name search only runs when no PID or CID has been entered and SearchForm is
                ' empty.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName passes the typed name to frmNameSearch and is cleared once the
                        ' modal dialog closes; pPID is read afterwards to load the chosen person.
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then
                            ' The PID from the dialog goes through the same one, many or none
                            ' handling as the key lookups, but a miss here does not clear the
                            ' form.
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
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

    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtLName.Text <> "" Then
                        ' Both the surname and the current first name are handed to frmNameSearch,
                        ' so the dialog receives the two values together.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""

                        If pPID <> "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString()
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If

                        ' Reached when pPID was empty or after a single match has been loaded and
                        ' shown; the many and none branches exit first and leave pPID as it was.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "data"

    ''' <summary>
    ''' Needs tmpCID to hold the CID exactly as stored in m_person. It clears the fields, reloads
    ''' that row, decodes the encoded columns into the boxes, and replaces tmpCID with the decoded
    ''' text. When no row matches, the fields stay cleared and the list is left untouched.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim ds As DataSet
        Dim tmpName As String = ""
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString()
            ' pPID must be set here because ShowData filters m_surveillance by it.
            pPID = txtPID.Text

            hHID = ds.Tables(0).Rows(0).Item("HID").ToString()
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString()
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                ' CID, NAME and LNAME are kept encoded and pass through ModEnCrypt.Decode before
                ' display.
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString()
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                tmpName = ds.Tables(0).Rows(0).Item("PRENAME").ToString()
                ' PRENAME holds a code; SELECT_NAME_PRENAME turns it into title text, which is
                ' joined to the first name with no space between them.
                tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpName)
            Else
                tmpName = CStr(Nothing)
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = tmpName & ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString()

            Else
                txtName.Text = ""

            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString()

            Else
                txtLName.Text = ""

            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                ' tmpSex is kept for ShowImage's fallback picture. Codes other than "1" and "2"
                ' leave txtSex with whatever text it already had, since ClearData does not reset
                ' it.
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString()
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""

            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd and 543 is added to the year, e.g. 19900515 becomes
                ' 25330515. The parsed date then depends on the current culture's calendar, and
                ' CheckDate plus the earlier-than-now test decide between showing the age and the
                ' invalid-date text.
                Dim BDate As String = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim tmpBD_ChkYear As DateTime = DateTime.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(tmpBD_ChkYear.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim dateEvaluated As DateTime

                    dateEvaluated = DateTime.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                    If dateEvaluated < Date.Now Then
                        Dim dif As TimeSpan = Date.Now - dateEvaluated

                        'If the difference is positive then at least the given date is earlier than now.
                        'Let's calculate the age with the help of DateTime struct.

                        Dim age As New DateTime(dif.Ticks)

                        'DateTime structure will use 1.1.0001 as a starting point so we must deduct 1 from each 
                        'Year/Month/Day value to get the real age.

                        Dim years As Integer = age.Year - 1
                        Dim months As Integer = age.Month - 1
                        Dim days As Integer = age.Day - 1
                        ' Example: a gap of 400 days gives a DateTime of 5 February of year 2, so
                        ' the age shows 1 year, 1 month and 4 days.
                        txtAGE.Text = years.ToString() & " ปี " & months.ToString() & " เดือน " & days.ToString() & " วัน "

                        ' The age parts are also kept as strings in tmpAge, tmpAgeM and tmpAgeD,
                        ' outside this method's locals.
                        tmpAge = years.ToString
                        tmpAgeM = months.ToString
                        tmpAgeD = days.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtBIRTH.Text = CStr(Nothing)

            End If

            ' When vImage is "0", the photo comes from files in PicPer, tried in order: PID png,
            ' PID jpg, CID png, then CID jpg with spaces removed. Failing those, it uses man.png
            ' for SEX "1" or woman.png for anything else. Other vImage values read the picture
            ' from the database through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                ElseIf ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If

            Else
                ShowImage()
            End If
            ' Runs last, after pPID has been set from the loaded row.
            ShowData()

        End If
    End Sub

    ''' <summary>
    ''' Reads the IMG byte array from the first m_image_person row matching the decoded CID in
    ''' txtCID and shows it. Any exception while building the image leaves the current picture in
    ''' place. With no row, a generic man or woman picture from PicPer is chosen by tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds_Image As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds_Image.Tables(0).Rows.Count > 0 Then
            Try
                Dim photo_aray As Byte()
                photo_aray = ds_Image.Tables(0).Rows(0).Item("IMG")

                Dim ms As New System.IO.MemoryStream(photo_aray)
                Dim regImage As Image = Image.FromStream(ms)
                PictureBox1.Image = regImage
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
    ''' Empties only the lookup, birth and age text boxes; txtSex, PictureBox1 and ListView1 keep
    ''' their contents.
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

#End Region


    ''' <summary>
    ''' Lists the person's m_surveillance rows for pPID, newest DATE_SERV first and excluding
    ''' STATUS_AF '8'; with no rows the list is just cleared.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_surveillance", " WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Displaydata(ds)

        Else
            ListView1.Items.Clear()
        End If
    End Sub

#Region "ListView1"


    ''' <summary>
    ''' Rebuilds ListView1 with one row per record: ROWID, DIAGCODE, CODE506, service date, illness
    ''' date, patient status text and the ICD-10 name. Missing values show as "-".
    ''' </summary>
    Private Sub Displaydata(ByVal ds As DataSet)

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Dim lvwItemData As ListViewItem
            ListView1.Items.Clear()
            ' BeginUpdate holds redraws until EndUpdate after the loop, so the list is painted
            ' once rather than per added item.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    If Not IsDBNull(.Item("ROWID")) Then
                        lvwItemData = ListView1.Items.Add(.Item("ROWID"))
                    Else
                        lvwItemData = ListView1.Items.Add("-")
                    End If

                    If Not IsDBNull(.Item("DIAGCODE")) Then
                        lvwItemData.SubItems.Add(.Item("DIAGCODE"))
                    Else
                        lvwItemData.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("CODE506")) Then
                        lvwItemData.SubItems.Add(.Item("CODE506"))
                    Else
                        lvwItemData.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        ' Same 543-year shift as the birth date, then shown as d MMM yyyy, e.g.
                        ' DATE_SERV 20200301 becomes 25630301 before parsing.
                        Dim valueDate As String = CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4)
                        lvwItemData.SubItems.Add(DateTime.ParseExact(valueDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvwItemData.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("ILLDATE")) Then
                        Dim valueDate As String = CDbl(.Item("ILLDATE").ToString.Substring(0, 4)) + 543 & .Item("ILLDATE").ToString.Substring(4, 4)
                        lvwItemData.SubItems.Add(DateTime.ParseExact(valueDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvwItemData.SubItems.Add("-")
                    End If


                    ' PTSTATUS codes 1, 2, 3 and 9 map to Thai labels for recovered, dead, under
                    ' treatment and unknown; any other code shows "-".
                    If Not IsDBNull(.Item("PTSTATUS")) Then
                        If .Item("PTSTATUS") = "1" Then
                            lvwItemData.SubItems.Add("หาย")
                        ElseIf .Item("PTSTATUS") = "2" Then
                            lvwItemData.SubItems.Add("ตาย")
                        ElseIf .Item("PTSTATUS") = "3" Then
                            lvwItemData.SubItems.Add("รักษาอยู่")
                        ElseIf .Item("PTSTATUS") = "9" Then
                            lvwItemData.SubItems.Add("ไม่ทราบ")
                        Else
                            lvwItemData.SubItems.Add("-")
                        End If

                    Else
                        lvwItemData.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("DIAGCODE")) Then
                        ' The diagnosis name is looked up one row at a time through
                        ' SELECT_NAME_ICD10, passing icdTHAI along with the code.
                        lvwItemData.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(CStr(.Item("DIAGCODE")), icdTHAI))
                    Else
                        lvwItemData.SubItems.Add("-")
                    End If


                    ' Even-indexed rows get a MintCream band; a STATUS_AF of "0" then overrides it
                    ' with orange, since that check runs second.
                    If lvwItemData.Index Mod 2 = 0 Then ' เปลี่ยนสี
                        lvwItemData.BackColor = Color.MintCream
                    End If
                    If .Item("STATUS_AF") = "0" Then
                        lvwItemData.BackColor = Color.Orange
                    End If

                End With

            Next i
            ListView1.EndUpdate()

        Catch ex As Exception
            ' On an error the message is shown under the caption Error002, and the method returns
            ' before the cursor reset below.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


#End Region
End Class
