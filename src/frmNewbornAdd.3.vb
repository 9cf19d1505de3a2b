' Looks up a person for the newborn form by hospital number, citizen ID or name, then fills in the
' person fields, the picture and any saved newborn details. Each lookup handler queries m_person.
' A single match stores its CID in tmpCID and calls SearchData, several matches end with an error
' message, and no match ends with a warning or an offer to add a person. SearchData clears the
' form, reloads the row by tmpCID, works out the age, resolves the mother, shows the picture and
' then calls SearchNB. SearchNB either loads the m_newborn row or resets the birth fields and sets
' tmpAdd for a new entry. The handlers and both searches share form-level state such as tmpCID,
' pPID, tmpSex, tmpEnter and tmpAdd.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data
Imports DPUruNet
Imports System.Data.SqlClient
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class frmNewbornAdd
    Inherits Form

    ''' <summary>
    ''' Every query in this form splices user or row values into single-quoted SQL literals through
    ''' this helper. A Nothing input becomes an empty string instead of reaching
    ''' MySqlHelper.EscapeString.
    ''' </summary>
    Private Shared Function EscapeSql(value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    ' Matches the typed hospital number exactly and leaves out rows whose
                    ' STATUS_AF is '8'. The same exclusion appears in every m_person and m_newborn
                    ' query here.
                    Dim Rs As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & EscapeSql(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If Rs.Tables(0).Rows.Count = 1 Then
                        ' tmpCID keeps the CID column exactly as stored, and SearchData queries
                        ' with it unchanged, so no Encode step is needed here.
                        tmpCID = Rs.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    Else
                        If Rs.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Else
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' With no match, the person fields are cleared so nothing from an
                            ' earlier person stays on screen.
                            Call ClearData()
                            Exit Sub
                        End If
                    End If
                Else
                    ' An empty HN on Enter just moves focus to the citizen ID box, chaining entry
                    ' to the next search key.
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter has already run the lookup, so txtCID_Leave skips a second
                ' query when focus moves away.
                tmpEnter = True
                ' Removes mask placeholders and spaces, so a box that shows only its mask counts
                ' as empty and focus moves on to the name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The typed ID, stripped of mask characters, goes through Encode before
                    ' comparison so it matches the form kept in the CID column. The stored value
                    ' that comes back then becomes tmpCID.
                    Dim Rs As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSql(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If Rs.Tables(0).Rows.Count = 1 Then
                        tmpCID = Rs.Tables(0).Rows(0)("CID").ToString
                        Call SearchData()
                    Else
                        If Rs.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            ' When no person has this ID, a Yes answer clears the form, sets
                            ' tmpAdd and opens frmPersonAdd modally. No leaves the typed ID in
                            ' place and does nothing else.
                            If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                                Dim tmpTXT As String = ""
                                tmpTXT = txtCID.Text
                                Call ClearData()
                                tmpAdd = True
                                Dim f As New frmPersonAdd()
                                f.ShowDialog()
                            Else
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
            Exit Sub
        Else
            ' Runs the same lookup as the Enter handler, but only while tmpEnter is False, so
            ' tabbing out of the box still searches when Enter was never pressed.
            If tmpEnter = False Then
                Dim Rs As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & EscapeSql(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If Rs.Tables(0).Rows.Count = 1 Then
                    tmpCID = Rs.Tables(0).Rows(0)("CID").ToString
                    Call SearchData()
                Else
                    If Rs.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpTXT As String = ""
                            tmpTXT = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            Dim f As New frmPersonAdd()
                            f.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Name search is offered only when no PID or CID is filled in and SearchForm is
                ' empty, so it cannot override a person already found by ID.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        ' vName carries the typed name into the modal search dialog, and it is
                        ' cleared afterwards so later searches do not reuse it.
                        Dim f As New frmNameSearch()
                        f.ShowDialog()
                        vName = ""
                        ' Once the dialog closes, a non-empty pPID is treated as the chosen
                        ' person's PID and resolved to a CID before SearchData runs.
                        If pPID <> "" Then

                            Dim Rs As DataSet
                            Rs = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If Rs.Tables(0).Rows.Count = 1 Then
                                tmpCID = Rs.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            Else

                                If Rs.Tables(0).Rows.Count > 1 Then
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                                Else
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                    Exit Sub
                                End If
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
                        ' The surname search passes both the surname and the current first name,
                        ' so the dialog can narrow on both.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim f As New frmNameSearch()
                        f.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim Rs As DataSet
                            Rs = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If Rs.Tables(0).Rows.Count = 1 Then
                                tmpCID = Rs.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            Else
                                If Rs.Tables(0).Rows.Count > 1 Then
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                Else
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                    Exit Sub
                                End If
                            End If
                        End If
                        ' pPID is reset only on this path. The early exits above return with it
                        ' still set.
                        pPID = ""
                    End If
                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SearchData()
        ' Clearing first means fields whose columns are null stay blank instead of keeping the
        ' previous person's values.
        Call ClearData()
        Dim Rs As DataSet
        Dim tmpPrename As String = ""
        Rs = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSql(tmpCID) & "' AND STATUS_AF <> '8' ")
        If Rs.Tables(0).Rows.Count > 0 Then
            txtPID.Text = Rs.Tables(0).Rows(0)("PID").ToString
            ' pPID is updated to the loaded person's PID, the same variable the name searches test
            ' after their dialog.
            pPID = txtPID.Text
            hHID = Rs.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(Rs.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = Rs.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("CID")) Then
                txtCID.Text = Decode(Rs.Tables(0).Rows(0)("CID")).ToString
                ' From this point tmpCID holds the decoded ID shown on screen, not the stored form
                ' the handlers put in it.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("PRENAME")) Then
                tmpPrename = Rs.Tables(0).Rows(0)("PRENAME").ToString
                ' The stored prename code is turned into its display text and then placed in front
                ' of the first name in the same box.
                tmpPrename = Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
            Else
                tmpPrename = Nothing
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpPrename & Decode(Rs.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(Rs.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("SEX")) Then
                tmpSex = Rs.Tables(0).Rows(0)("SEX").ToString
                ' Only codes "1" and "2" get a label. Any other code leaves txtSex blank, from
                ' ClearData, while tmpSex still keeps the raw code for the picture choice.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSex = ""
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BIRTH")) And Rs.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim tmp As String
                ' BIRTH must hold at least eight characters as yyyyMMdd. The year is shifted by
                ' 543: for example, "20200115" becomes 2020 + 543 = 2563, followed by "0115",
                ' giving "25630115". The parse then relies on the current culture's calendar
                ' counting years 543 ahead. Under a Gregorian culture the date falls in the future
                ' and the age shows the invalid-date text.
                tmp = CDbl(Rs.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & Rs.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim dtDatetmp As Date = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The parsed date is rendered as dd/MM/yyyy and passed to CheckDate. Only a True
                ' result fills the birth and age fields.
                If CheckDate(dtDatetmp.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    txtBDATE.Text = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    Dim dtStart As New Date
                    dtStart = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture) 'Birth Date
                    Dim y As Integer = 0
                    Dim m As Integer = 0
                    Dim d As Integer = 0
                    Dim s As String = Nothing
                    If dtStart < Date.Now Then
                        ' The elapsed span is treated as a date counted from year 1, and one is
                        ' taken off each part to give the age. For example, a birth 40 days ago
                        ' gives 0001-02-10, which becomes 0 years, 1 month and 9 days, with each
                        ' month counted at its calendar length from January.
                        Dim dt As TimeSpan = DateTime.Now - dtStart
                        Dim dtT As New DateTime(dt.Ticks)
                        y = dtT.Year - 1
                        m = dtT.Month - 1
                        d = dtT.Day - 1
                        txtAGE.Text = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                        tmpAge = y.ToString
                        tmpAgeM = m.ToString
                        tmpAgeD = d.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                ' With no usable BIRTH, only the long-form birth box is cleared here. The age and
                ' the short date keep what ClearData left.
                txtBIRTH.Text = Nothing
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("MOTHER")) Then
                txtMCID.Text = Decode(Rs.Tables(0).Rows(0)("MOTHER")).ToString
                ' A stored mother CID that is more than mask placeholders is resolved to the
                ' mother's PID. Gravida entry is enabled and focused only when that PID is found.
                If txtMCID.Text.Replace("_", "") <> "" Then
                    txtMPID.Text = Lc_Business.SELECT_PID_CID(txtMCID.Text)

                    If txtMPID.Text <> "" Then
                        GroupBox1.Enabled = True
                        txtGRAVIDA.Select()
                        txtGRAVIDA.SelectAll()

                    Else

                        GroupBox1.Enabled = False
                    End If
                End If
            End If
            ' When vImage is "0", pictures come from files in PicPer, tried in order: PID .png,
            ' PID .jpg, CID .png, then CID .jpg. Otherwise they come from the database through
            ' ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    ' Without any picture file, a generic image is chosen from the SEX column: "1"
                    ' uses man.png and every other value uses woman.png.
                    If Rs.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If

                End If
            Else
                Call ShowImage()
            End If

            ' SearchNB runs last so its newborn lookup can re-enable GroupBox1 and refill the
            ' mother fields after the person data is in place.
            Call SearchNB()

        End If

    End Sub

    Private Sub ShowImage()
        ' Looks up the stored picture by the CID now in txtCID, which SearchData has already
        ' decoded.
        Dim Rs As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSql(txtCID.Text) & "'")
        If Rs.Tables(0).Rows.Count > 0 Then
            Try
                Dim objimage As Image
                ' The IMG column is cast straight to a byte array. Any failure in casting or
                ' decoding is swallowed, and the previous picture stays.
                Dim bytesImage As Byte() = DirectCast(Rs.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New MemoryStream(bytesImage)
                objimage = Image.FromStream(ms)
                PictureBox1.Image = objimage
                ms.Close()
            Catch ex As Exception

            End Try
        Else
            ' With no stored picture, the generic image follows tmpSex, which SearchData sets
            ' before calling this method.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets only the person and mother fields and the checkbox. The birth fields, options and
    ''' picture are left for SearchNB or the next load to overwrite.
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
        txtMCID.Text = ""
        txtMPID.Text = ""
        CheckBox1.Checked = False


    End Sub

    Private Sub SearchNB()
        ' Looks up the saved newborn record by the child's PID from txtPID, so it must run after
        ' SearchData has filled that box.
        Dim Rs As DataSet = Lc_Business.SELECT_DATA("m_newborn", "WHERE PID = '" & EscapeSql(txtPID.Text) & "' AND STATUS_AF <> '8' ")
        If Rs.Tables(0).Rows.Count > 0 Then
            cmdOnline.Visible = False
            tmpAdd = False
            GroupBox1.Enabled = True
            If Not IsDBNull(Rs.Tables(0).Rows(0)("MPID")) Then
                txtMPID.Text = Rs.Tables(0).Rows(0)("MPID")
                ' If the person row had no mother CID, it is derived from the newborn record's
                ' mother PID. When one is found, the user is warned that the child's person record
                ' lacks it and can be updated by copying.
                If txtMCID.Text.Replace("_", "") = "" Then

                    txtMCID.Text = Lc_Business.SELECT_CID_PID(txtMPID.Text)
                    If txtMCID.Text.Replace("_", "") <> "" Then
                        MessageBox.Show("ข้อมูลประชากรของเด็กคนนี้ยังไม่มีข้อมูลเลขประชาชนมารดา คุณสามารถ Copy ไปบันทึกได้ในข้อมูลส่วนบุคคล", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("GRAVIDA")) Then
                txtGRAVIDA.Text = Rs.Tables(0).Rows(0)("GRAVIDA")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("GA")) Then
                txtGA.Text = Rs.Tables(0).Rows(0)("GA")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BPLACE")) Then
                txtBPLACE.Text = Rs.Tables(0).Rows(0)("BPLACE")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BHOSP")) Then
                txtBHOSP.Text = Rs.Tables(0).Rows(0)("BHOSP")
                lblBHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BTYPE")) Then
                txtBTYPE.Text = Rs.Tables(0).Rows(0)("BTYPE")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BDOCTOR")) Then
                txtBDOCTOR.Text = Rs.Tables(0).Rows(0)("BDOCTOR")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BTIME")) Then
                txtBTIME.Text = Rs.Tables(0).Rows(0)("BTIME")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BIRTHNO")) Then
                txtBIRTHNO.Text = Rs.Tables(0).Rows(0)("BIRTHNO")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("BWEIGHT")) Then
                txtBWEIGHT.Text = Rs.Tables(0).Rows(0)("BWEIGHT")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("ASPHYXIA")) Then
                txtASPHYXIA.Text = Rs.Tables(0).Rows(0)("ASPHYXIA")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("VITK")) Then
                txtVITK.Text = Rs.Tables(0).Rows(0)("VITK")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("TSH")) Then
                txtTSH.Text = Rs.Tables(0).Rows(0)("TSH")
            End If
            If Not IsDBNull(Rs.Tables(0).Rows(0)("TSHRESULT")) Then
                txtTSHRESULT.Text = Rs.Tables(0).Rows(0)("TSHRESULT")
            End If
        Else
            ' With no saved record, cmdOnline is shown and every birth field and option is cleared
            ' for a new entry, which the save inserts.
            cmdOnline.Visible = True
            tmpAdd = True

            txtGRAVIDA.Text = "0"
            txtGA.Text = "0"
            txtBTIME.Text = ""
            txtBWEIGHT.Text = ""
            txtBHOSP.Text = ""
            txtBPLACE.Text = ""
            lblBHOSP.Text = ""
            txtBTYPE.Text = ""
            txtBDOCTOR.Text = ""
            txtBIRTHNO.Text = ""
            txtGA.Text = ""
            txtVITK.Text = ""
            txtTSH.Text = ""
            txtTSHRESULT.Text = ""
            optBTYPE1.Checked = False
            optBTYPE2.Checked = False
            optBTYPE3.Checked = False
            optBTYPE4.Checked = False
            optBTYPE5.Checked = False
            optBTYPE6.Checked = False
            optBDOCTOR1.Checked = False
            optBDOCTOR2.Checked = False
            optBDOCTOR3.Checked = False
            optBDOCTOR4.Checked = False
            optBDOCTOR5.Checked = False
            optBDOCTOR6.Checked = False
            optBIRTHNO1.Checked = False
            optBIRTHNO2.Checked = False
            optBIRTHNO3.Checked = False
            optBIRTHNO4.Checked = False
            optBIRTHNO5.Checked = False
            optASPHYXIA1.Checked = False
            optASPHYXIA2.Checked = False
            optASPHYXIA9.Checked = False
            optVITK1.Checked = False
            optVITK2.Checked = False
            optVITK9.Checked = False
            optTSH1.Checked = False
            optTSH2.Checked = False
            optTSH9.Checked = False
        End If

        ' checkNB runs in both branches, after either the saved values are loaded or the fields
        ' are reset.
        Call checkNB()

    End Sub


End Class
