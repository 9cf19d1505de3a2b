' Fills a screening form with one person's details and a stored screening record from m_ncdscreen,
' and checks the service date and weight as they are typed. SearchData loads the person by pPID
' and sets hHID, tmpCID, tmpSex and the age fields. It picks a photo from disk or from ShowImage,
' then calls SearchAddress, which needs hHID and pPID already set. SearchNcdscreen loads the
' record by pROWID into the inputs, runs BMI and turns on red risk flags. The event handlers keep
' txtDATE_SERV in step with DateTimePicker1 and move focus from date to weight to height.
Imports System.IO
Imports System.Globalization

Partial Public Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each backslash and single quote so the value can sit inside the single-quoted
    ''' literals that the queries below build, e.g. a'b becomes a''b. Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Acts only when m_person has a row for pPID whose STATUS_AF is not '8', and reads only the
    ''' first row. With no row the form keeps its current values and no address is loaded.
    ''' </summary>
    Private Sub SearchData()
        'm_person
        Dim vpName$ = ""
        Dim dsPerson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
        If dsPerson.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsPerson.Tables(0).Rows(0)("PID").ToString
            ' pPID is rewritten from the stored value so later queries by SearchAddress and
            ' SearchNcdscreen use the same key. hHID, set next, is the key SearchAddress needs.
            pPID = txtPID.Text
            hHID = dsPerson.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("HN")) Then txtHN.Text = dsPerson.Tables(0).Rows(0)("HN").ToString Else txtHN.Text = ""
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME pass through Decode before they are shown. tmpCID is set
                ' only when CID is present, so a null CID leaves its earlier value.
                txtCID.Text = Decode(dsPerson.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("PRENAME")) Then
                vpName = dsPerson.Tables(0).Rows(0)("PRENAME").ToString  'คำนำหน้าชื่อ
                ' The prename code is turned into text by SELECT_NAME_PRENAME and later joined
                ' straight onto the front of the first name, with no space.
                vpName = Lc_Business.SELECT_NAME_PRENAME(vpName)
            Else
                vpName = Nothing
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("NAME")) Then txtName.Text = vpName & Decode(dsPerson.Tables(0).Rows(0)("NAME")).ToString Else txtName.Text = ""
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("LNAME")) Then txtLName.Text = Decode(dsPerson.Tables(0).Rows(0)("LNAME")).ToString Else txtLName.Text = ""
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsPerson.Tables(0).Rows(0)("SEX").ToString
                ' Code 1 shows male and 2 shows female. Any other non-null code leaves txtSex with
                ' whatever text it had. tmpSex is also read by ShowImage to pick a default photo.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            Dim vDateBirth$ = ""
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("BIRTH")) AndAlso dsPerson.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is taken as an 8-character yyyyMMdd string. The year part is added to 543
                ' as a number, and the month and day are appended, e.g. 19800115 becomes 25230115.
                ' A shorter string makes Substring throw.
                vDateBirth = dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                'เช็ควันเกิด BIRTH 8 หลัก
                Dim instr As DateTime = DateTime.ParseExact(vDateBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The date must pass ModEnCrypt.CheckDate in dd/MM/yyyy form before it is shown.
                ' If the check fails, the invalid-birth-date text goes into txtAGE and txtBIRTH is
                ' left unchanged.
                Dim ckBirth As Boolean = ModEnCrypt.CheckDate(instr.ToString("dd/MM/yyyy"))
                If ckBirth = True Then
                    txtBIRTH.Text = DateTime.ParseExact(vDateBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    'อายุ
                    Dim dob As DateTime = DateTime.ParseExact(vDateBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim tspan As TimeSpan
                    Dim age As DateTime
                    Dim years As Integer = 0
                    Dim months As Integer = 0
                    Dim days As Integer = 0
                    Dim vAge$ = Nothing
                    ' A birth date that is not before now shows the invalid-date text instead of
                    ' an age.
                    If dob < DateTime.Now Then
                        tspan = DateTime.Now - dob
                        ' The span is turned into a date counted from 1 January of year 1, so one
                        ' is taken off each part. Example: a span of 400 days gives 5 February of
                        ' year 2, which reads as 1 year, 1 month, 4 days. tmpAge, tmpAgeM and
                        ' tmpAgeD keep the same parts as strings.
                        age = New DateTime(tspan.Ticks)
                        years = age.Year - 1
                        months = age.Month - 1
                        days = age.Day - 1
                        txtAGE.Text = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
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
                txtBIRTH.Text = Nothing
            End If
            ' When vImage is "0" the photo comes from files under PicPer, tried in this order: PID
            ' .png, PID .jpg, CID .png, CID .jpg, then man.png or woman.png by SEX. Otherwise
            ' ShowImage reads it from the database.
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
                    If dsPerson.Tables(0).Rows(0)("SEX") = "1" Then 'male
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If

            ' Runs last because it queries by the hHID and pPID set above.
            SearchAddress()

        End If
    End Sub
    ''' <summary>
    ''' Looks up the image blob in m_image_person by the CID in txtCID, so SearchData must fill
    ''' txtCID first. Any failure reading or decoding the bytes is swallowed, and PictureBox1 keeps
    ''' its previous image. With no row, a default picture is chosen from tmpSex, where anything but
    ''' "1" gives woman.png.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim imgBytes() As Byte = ds.Tables(0).Rows(0)("IMG")
                Dim mstream As New System.IO.MemoryStream(imgBytes)
                Dim img As Image
                img = Image.FromStream(mstream)
                PictureBox1.Image = img
                mstream.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then 'male
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prefers the household row in m_home keyed by hHID, and falls back to m_address keyed by pPID
    ''' only when there is none. If neither has a row, the phone and address boxes keep their
    ''' previous text.
    ''' </summary>
    Private Sub SearchAddress()
        'm_home
        Dim vVillage$ = ""
        ' CHANGWAT, AMPUR and TAMBON are joined into one code that SELECT_NAME_ADDRESS turns into
        ' a place name. IFNULL keeps a missing phone from coming back as DBNull.
        Dim dsHome As DataSet = Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,HOUSE,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_home", "WHERE HID = '" & SqlText(hHID) & "'")
        If dsHome.Tables(0).Rows.Count > 0 Then
            txtTELEPHONE.Text = dsHome.Tables(0).Rows(0)("TELEPHONE")
            ' A village number of 0 adds nothing. Any other number is written without leading
            ' zeros after " ม.", e.g. "05" becomes " ม.5". A non-numeric village makes CInt throw.
            If CInt(dsHome.Tables(0).Rows(0)("VILLAGE")).ToString("0") = 0 Then
                vVillage = ""    '000/ม.0
            Else
                vVillage = " ม." & CInt(dsHome.Tables(0).Rows(0)("VILLAGE")).ToString("0")
            End If
            txtAddress.Text = dsHome.Tables(0).Rows(0)("HOUSE") & vVillage & " " & Lc_Business.SELECT_NAME_ADDRESS(dsHome.Tables(0).Rows(0)("ADDRESS"))
        Else
            'm_address
            Dim dsAdd As DataSet = Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,IFNULL(MOBILE,'') AS MOBILE,HOUSENO,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_address", " WHERE PID = '" & SqlText(pPID) & "'")
            If dsAdd.Tables(0).Rows.Count > 0 Then
                If CInt(dsAdd.Tables(0).Rows(0)("VILLAGE")).ToString("0") = 0 Then
                    vVillage = ""    '000/ม.0
                Else
                    vVillage = " ม." & CInt(dsAdd.Tables(0).Rows(0)("VILLAGE")).ToString("0")
                End If
                ' In the fallback, the landline and the mobile are shown together, separated by a
                ' space.
                txtTELEPHONE.Text = dsAdd.Tables(0).Rows(0)("TELEPHONE") & " " & dsAdd.Tables(0).Rows(0)("MOBILE")
                txtAddress.Text = dsAdd.Tables(0).Rows(0)("HOUSENO") & vVillage & " " & Lc_Business.SELECT_NAME_ADDRESS(dsAdd.Tables(0).Rows(0)("ADDRESS"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the screening row chosen by pROWID. When no row exists, the measurement fields and
    ''' risk flags are left untouched, but the family-history check below still runs.
    ''' </summary>
    Private Sub SearchNcdscreen()
        Dim dsNcd As DataSet = Lc_Business.SELECT_TABLE("*", "m_ncdscreen", " WHERE ROWID = '" & SqlText(pROWID) & "'")
        If dsNcd.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("DATE_SERV")) Then
                If dsNcd.Tables(0).Rows(0)("DATE_SERV") <> "" Then
                    ' DATE_SERV is stored as yyyyMMdd and shown as dd/MM/yyyy with 543 added to
                    ' the year, e.g. 20230301 shows as 01/03/2566. An empty string shows nothing.
                    txtDATE_SERV.Text = DateTime.ParseExact(dsNcd.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & dsNcd.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("WEIGHT")) Then txtWEIGHT.Text = dsNcd.Tables(0).Rows(0)("WEIGHT")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("HEIGHT")) Then txtHEIGHT.Text = dsNcd.Tables(0).Rows(0)("HEIGHT")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("WAIST_CM")) Then txtWAIST_CM.Text = dsNcd.Tables(0).Rows(0)("WAIST_CM")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("SBP_1")) Then txtSBP_1.Text = dsNcd.Tables(0).Rows(0)("SBP_1")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("DBP_1")) Then txtDBP_1.Text = dsNcd.Tables(0).Rows(0)("DBP_1")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("SBP_2")) Then txtSBP_2.Text = dsNcd.Tables(0).Rows(0)("SBP_2")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("DBP_2")) Then txtDBP_2.Text = dsNcd.Tables(0).Rows(0)("DBP_2")
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("BSLEVEL")) Then txtBSLEVEL.Text = dsNcd.Tables(0).Rows(0)("BSLEVEL")
            ' Each coded value is copied to its text box and then used to select the matching
            ' combo item or option button. SMOKE and ALCOHOL codes outside 1 to 4 check no button.
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("BSTEST")) Then
                txtBSTEST.Text = dsNcd.Tables(0).Rows(0)("BSTEST")
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = dsNcd.Tables(0).Rows(0)("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("SMOKE")) Then
                txtSMOKE.Text = dsNcd.Tables(0).Rows(0)("SMOKE")
                Dim vSmoke$ = txtSMOKE.Text
                If vSmoke = "1" Then
                    optSMOKE1.Checked = True
                ElseIf vSmoke = "2" Then
                    optSMOKE2.Checked = True
                ElseIf vSmoke = "3" Then
                    optSMOKE3.Checked = True
                ElseIf vSmoke = "4" Then
                    optSMOKE4.Checked = True
                End If
            End If
            If Not IsDBNull(dsNcd.Tables(0).Rows(0)("ALCOHOL")) Then
                txtALCOHOL.Text = dsNcd.Tables(0).Rows(0)("ALCOHOL")
                Dim vAlco$ = txtALCOHOL.Text
                If vAlco = "1" Then
                    optALCOHOL1.Checked = True
                ElseIf vAlco = "2" Then
                    optALCOHOL2.Checked = True
                ElseIf vAlco = "3" Then
                    optALCOHOL3.Checked = True
                ElseIf vAlco = "4" Then
                    optALCOHOL4.Checked = True
                End If
            End If

            'คำนวณ BMI
            BMI()

            'เบาหวาน
            Try
                ' BMI is recomputed just before these checks because the BMI flag below reads
                ' txtBMI. Each check sits in its own Try, so a blank or non-numeric box only skips
                ' that flag. Flags are set here but never cleared. The sugar flag turns on when
                ' the BSTEST value is above 100.
                If Not IsDBNull(dsNcd.Tables(0).Rows(0)("BSTEST")) Then
                    If CInt(txtBSTEST.Text) > 100 Then
                        chkDM.Checked = True
                        chkDM.ForeColor = Color.Red
                    End If
                End If
            Catch ex As Exception
            End Try

            'ความดัน
            Try
                ' Flags pressure when the mean of the two systolic readings is at least 120, or
                ' failing that when the mean of the two diastolic readings is at least 80. The
                ' division is not integer, so 118 and 121 give 119.5 and do not flag. A blank
                ' reading throws and skips both checks.
                If (CInt(txtSBP_1.Text) + CInt(txtSBP_2.Text)) / 2 >= 120 Then : chkHT.Checked = True : chkHT.ForeColor = Color.Red 'ความดันตัวบน
                ElseIf (CInt(txtDBP_1.Text) + CInt(txtDBP_2.Text)) / 2 >= 80 Then : chkHT.Checked = True : chkHT.ForeColor = Color.Red 'ความดันตัวล่าง
                End If
            Catch ex As Exception
            End Try

            'bmi
            Try
                ' CInt rounds to the nearest whole number, with halves going to the even one, so a
                ' BMI of 24.6 flags and 24.5 does not.
                If CInt(txtBMI.Text) >= 25 Then : chkBMI.Checked = True : chkBMI.ForeColor = Color.Red
                End If
            Catch ex As Exception
            End Try
        End If
        'สอบถามญาติสายตรง 
        'ตรวจสอบ family เบาหวาน, ความดัน update Red
        Dim dsF As DataSet = Lc_Business.SELECT_TABLE("*", " n_person_illness ", " WHERE PID = '" & SqlText(pPID) & "' AND (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y')")
        ' The family flag turns on when n_person_illness has any row for pPID with Y in any of the
        ' six DM_ and HT_ columns. IFNULL makes null columns count as not Y.
        If dsF.Tables(0).Rows.Count > 0 Then
            chkFamily.Checked = True
            chkFamily.ForeColor = Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter, losing focus and any value change all copy DateTimePicker1's date into
    ''' txtDATE_SERV as dd/MM/yyyy, so the text box follows the picker's latest value.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Emptiness is judged after removing the mask's "/" and "_" characters, so an untouched mask
    ''' counts as blank and goes straight on to txtWEIGHT. A filled date must pass CheckDate, and
    ''' then CheckDateToday on its yyyyMMdd form after 543 years are taken off. Either failure shows
    ''' an error, clears the box, colours it pink and keeps focus there.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    Dim ckBirth As Boolean = ModEnCrypt.CheckDate(txtDATE_SERV.Text)
                    If ckBirth = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        ' The text is converted to Date by the current culture's rules before the
                        ' year is shifted back.
                        Dim d As Date = txtDATE_SERV.Text
                        Dim edtDay = d.AddYears(-543)
                        Dim checkDay As Boolean = ModEnCrypt.CheckDateToday(edtDay.ToString("yyyyMMdd"))
                        If checkDay = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        Else
                        End If
                    End If
                End If
                txtWEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same two checks when focus leaves the box. On failure it clears the box and colours
    ''' it pink, but it does not reselect the box, and on success it does not move focus.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            Dim ckBirth As Boolean = ModEnCrypt.CheckDate(txtDATE_SERV.Text)
            If ckBirth = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim d As Date = txtDATE_SERV.Text
                Dim edtDay = d.AddYears(-543)
                Dim checkDay As Boolean = ModEnCrypt.CheckDateToday(edtDay.ToString("yyyyMMdd"))
                If checkDay = False Then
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
    ''' Enter rounds the weight to one decimal, e.g. 65 becomes 65.0 and 65.46 becomes 65.5, then
    ''' recomputes BMI and moves to txtHEIGHT. Text that is not a number shows an error and is
    ''' selected for retyping.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                BMI()
                txtHEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same one-decimal format on leaving but does not recompute BMI. An empty box also
    ''' fails CDbl and shows the error.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(sender As Object, e As EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
        End Try
    End Sub
End Class
