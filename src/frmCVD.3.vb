' Looks up one person by the ID held in tmpCID and fills the form with their details, computed age
' and photo. It then pre-fills the risk inputs: a 0/1 diabetes flag from chronic diagnoses, two
' blood-pressure readings with their rounded averages, a 0/1 smoking flag from special screening
' codes, and a 0/1 cholesterol flag with the latest lab result. SearchData drives the lookup, and
' ClearData runs first so no value from the previous person survives. The remaining handlers let
' the user change the service date and the 0/1 flags by keyboard or option buttons, validating
' each entry and calling CheckCVD when a flag is confirmed.
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization

Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    'ค้นหาข้อมูล
    Private Sub SearchData()

        ' Clearing first means a CID with no matching row leaves the form blank rather than
        ' showing the previous person.
        Call ClearData()

        Dim vPreNAME As String = ""
        Dim dscheck As DataSet
        Dim tmp_date As String
        Dim out_date As Date
        Dim tmpYear As Date

        ' Backslashes and single quotes are doubled before the CID is spliced into the WHERE text,
        ' and rows with STATUS_AF '8' are excluded. Only the first matching row is used below.
        dscheck = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & Replace(Replace(tmpCID, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8' ")
        If dscheck.Tables(0).Rows.Count > 0 Then

            txtPID.Text = dscheck.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = dscheck.Tables(0).Rows(0)("HID").ToString

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = dscheck.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME pass through Decode before display, and tmpCID is
                ' overwritten with the decoded text shown in txtCID.
                txtCID.Text = Decode(dscheck.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("PRENAME")) Then
                vPreNAME = dscheck.Tables(0).Rows(0)("PRENAME").ToString
                ' The stored PRENAME value is turned by SELECT_NAME_PRENAME into title text, which
                ' is prefixed directly onto the first name with no space between.
                vPreNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(vPreNAME)
            Else
                vPreNAME = Nothing
            End If

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = vPreNAME & Decode(dscheck.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(dscheck.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(dscheck.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("SEX")) Then
                ' Only codes "1" and "2" get a label, and any other value leaves txtSex as
                ' ClearData left it. tmpSex still keeps the raw code, which ShowImage later uses
                ' to pick the default picture.
                tmpSex = dscheck.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSex = ""
            End If

            If Not IsDBNull(dscheck.Tables(0).Rows(0)("BIRTH")) And dscheck.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as an eight-character yyyyMMdd string, and 543 is added to its
                ' first four digits before parsing: for example, 19850312 becomes 25280312.
                ' ParseExact uses the current culture, so the result is the intended date only
                ' when that culture's calendar counts years this way.
                tmp_date = (dscheck.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & dscheck.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                out_date = DateTime.ParseExact(tmp_date, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' CheckDate receives the parsed date re-formatted as dd/MM/yyyy. If it rejects it,
                ' txtBIRTH stays empty and the age box shows the invalid-date message instead.
                If CheckDate(out_date.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmp_date, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpYear = DateTime.ParseExact(tmp_date, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim tmpYears As Integer = 0
                    Dim tmpMonth As Integer = 0
                    Dim tmpDay As Integer = 0
                    Dim tmpstr As String = Nothing
                    Dim ts As TimeSpan
                    Dim dt As Date

                    If tmpYear < Date.Now Then
                        ts = Date.Now - tmpYear
                        ' Age is computed by turning the elapsed TimeSpan into a Date counted from
                        ' 1 January of year 1, then subtracting one from its year, month and day.
                        ' Example: 400 elapsed days gives 5 February of year 2, shown as 1 year, 1
                        ' month, 4 days. Month lengths therefore follow the first years of the
                        ' calendar, not those around the birth date.
                        dt = New Date(ts.Ticks)
                        tmpYears = dt.Year - 1 ' Subtract 1 Year
                        tmpMonth = dt.Month - 1 ' Subtract 1 Month
                        tmpDay = dt.Day - 1 ' Subtract 1 day
                        txtAGE.Text = tmpYears.ToString & " ปี " & tmpMonth.ToString & " เดือน " & tmpDay.ToString & " วัน "
                        ' The age parts are also copied as strings into tmpAge, tmpAgeM and
                        ' tmpAgeD. They are set only on this branch, not when the birth date is
                        ' missing, rejected or not before today.
                        tmpAge = tmpYears.ToString
                        tmpAgeM = tmpMonth.ToString
                        tmpAgeD = tmpDay.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If


            ' With vImage "0", the photo comes from files in the PicPer folder. They are tried in
            ' this order: PID.png, PID.jpg, CID.png, then CID with spaces removed plus .jpg, and
            ' finally a default man or woman picture chosen by SEX. Any other vImage value reads
            ' the picture from the database through ShowImage.
            If vImage = "0" Then
                If IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    If dscheck.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If


            ' The server clock from MySQL_Sysdate supplies the service date. Its first 14
            ' characters are parsed as yyyyMMddHHmmss and only the date part is shown; the field
            ' is then selected so typing replaces it.
            txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtDATE_SERV.Select()
            txtDATE_SERV.SelectAll()

            ' ShowData runs last, once the identity fields and the service date are in place.
            ShowData()

            cmdProcess.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the photo stored as bytes in m_image_person for the CID shown in txtCID; any failure
    ''' while decoding the bytes is swallowed and leaves the previous picture in place. With no row,
    ''' a default picture is chosen from tmpSex, so SearchData sets tmpSex before calling this.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet
        Dim img As Image
        Dim imgByte As Byte()
        Dim ms As MemoryStream

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & Replace(Replace(txtCID.Text, "\", "\\"), "'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                imgByte = ds.Tables(0).Rows(0)("IMG")
                ms = New MemoryStream(imgByte)
                img = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    'Start Clear Data
    Private Sub ClearData()
        ' Resets every input, option button, result label and the panel colour to the empty state.
        ' PictureBox1 and form-level fields such as tmpSex and tmpAge are not touched here.
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtDM.Text = ""
        txtSmoke.Text = ""
        txtDM.Text = ""
        txtCHOL.Text = ""
        txtDATE_CHOL.Text = ""
        txtBP1.Text = ""
        txtBP2.Text = ""
        txtCHOL_result.Text = ""
        txtSBP.Text = ""
        txtDBP.Text = ""
        txtSBP2.Text = ""
        txtDBP2.Text = ""
        lblSBP.Text = ""
        lblDBP.Text = ""

        optCHOL0.Checked = False
        optCHOL1.Checked = False
        optDm0.Checked = False
        optDm1.Checked = False
        optSmoke0.Checked = False
        optSmoke1.Checked = False

        Panel1.BackColor = Color.WhiteSmoke
        lblCVD.Text = ""
        Label24.Text = ""

    End Sub
    'CLEAR DATA

    Private Sub CheckDM()
        Dim dsPPSpecial As DataSet
        Dim dsChronic As DataSet
        Dim dsLab As DataSet
        Dim dsChronicFU As DataSet
        Dim dsNCD As DataSet
        ' Builds the cutoff date for the diagnosis query by subtracting 543 from the year the
        ' picker formats: for example, 25670315 becomes 20240315. Diagnoses dated after the chosen
        ' service date therefore do not count.
        Dim tmp_date_yyyy As String = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' The diabetes flag is "1" when any chronic record not marked '8' has TYPEDISCH '03', a
        ' CHRONIC value containing E10 through E14, and a diagnosis date on or before the cutoff;
        ' otherwise it is "0". The surrounding % wildcards match those codes anywhere in the
        ' field, including longer subcodes.
        dsChronic = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic  ", " WHERE PID = '" & Replace(Replace(Me.txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND DATE_DIAG <= '" & tmp_date_yyyy & "' ")
        If dsChronic.Tables(0).Rows.Count > 0 Then
            txtDM.Text = "1"
            optDm1.Checked = True
        Else
            txtDM.Text = "0"
            optDm0.Checked = True
        End If

        'BP
        dsChronicFU = ClsBusiness.Lc_Business.SELECT_TABLE("SBP,DBP,DATE_SERV", "  m_chronicfu  ", " WHERE PID = '" & Replace(Replace(txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'  ORDER BY DATE_SERV DESC  LIMIT 2 ")
        ' The two most recent follow-up visits supply the readings. With one visit, only the first
        ' pair and date are filled. With two, the older visit (row 1, since rows are sorted newest
        ' first) becomes the first reading and the newer one the second. Shown dates get 543 added
        ' to the year.
        If dsChronicFU.Tables(0).Rows.Count = 1 Then
            txtSBP.Text = dsChronicFU.Tables(0).Rows(0)("SBP")
            txtDBP.Text = dsChronicFU.Tables(0).Rows(0)("DBP")
            txtBP1.Text = DateTime.ParseExact((CDbl(dsChronicFU.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsChronicFU.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ElseIf dsChronicFU.Tables(0).Rows.Count = 2 Then
            txtSBP.Text = dsChronicFU.Tables(0).Rows(1)("SBP")
            txtDBP.Text = dsChronicFU.Tables(0).Rows(1)("DBP")
            txtSBP2.Text = dsChronicFU.Tables(0).Rows(0)("SBP")
            txtDBP2.Text = dsChronicFU.Tables(0).Rows(0)("DBP")
            txtBP1.Text = DateTime.ParseExact((CDbl(dsChronicFU.Tables(0).Rows(1)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsChronicFU.Tables(0).Rows(1)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtBP2.Text = DateTime.ParseExact((CDbl(dsChronicFU.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsChronicFU.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ElseIf dsChronicFU.Tables(0).Rows.Count = 0 Then
            ' With no follow-up visits, the latest screening row with STATUS_AF '1' is used
            ' instead. Both readings come from its two measured pairs and share the same service
            ' date.
            dsNCD = ClsBusiness.Lc_Business.SELECT_TABLE("SBP_1,DBP_1,SBP_2,DBP_2,DATE_SERV", " m_ncdscreen  ", " WHERE PID = '" & Replace(Replace(txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF = '1'  ORDER BY DATE_SERV DESC  LIMIT 1 ")
            If dsNCD.Tables(0).Rows.Count = 1 Then
                txtSBP.Text = dsNCD.Tables(0).Rows(0)("SBP_1")
                txtDBP.Text = dsNCD.Tables(0).Rows(0)("DBP_1")
                txtBP1.Text = DateTime.ParseExact((CDbl(dsNCD.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsNCD.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                txtSBP2.Text = dsNCD.Tables(0).Rows(0)("SBP_2")
                txtDBP2.Text = dsNCD.Tables(0).Rows(0)("DBP_2")
                txtBP2.Text = DateTime.ParseExact((CDbl(dsNCD.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsNCD.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End If

            If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
            End If
            If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
                lblDBP.Text = CInt((CInt(txtDBP.Text) + CInt(txtDBP2.Text)) / 2).ToString("0")
            End If
        End If

        ' Each average uses CInt, which rounds halves to the even integer: (120 + 131) / 2 = 125.5
        ' shows 126, while (120 + 125) / 2 = 122.5 shows 122. An average is shown only when both
        ' readings are present.
        If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
            lblSBP.Text = CInt((CInt(txtSBP.Text) + CInt(txtSBP2.Text)) / 2).ToString("0")
        End If
        If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
            lblDBP.Text = CInt((CInt(txtDBP.Text) + CInt(txtDBP2.Text)) / 2).ToString("0")
        End If


        ' Only the latest of the listed screening codes matters: 1B51 or 1B52 set smoking to "0",
        ' and any other listed code sets "1". With no matching row, the smoking field and Label24
        ' stay empty.
        dsPPSpecial = ClsBusiness.Lc_Business.SELECT_TABLE("ppspecial,DATE_SERV", " m_specialpp  ", " WHERE PID = '" & Replace(Replace(Me.txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8' AND ppspecial IN('1B52','1B51','1B501','1B502','1B503','1B504','1B505','1B506','1B509')  ORDER BY DATE_SERV DESC LIMIT 1")
        If dsPPSpecial.Tables(0).Rows.Count > 0 Then
            If dsPPSpecial.Tables(0).Rows(0)("ppspecial") = "1B51" Or dsPPSpecial.Tables(0).Rows(0)("ppspecial") = "1B52" Then
                txtSmoke.Text = "0"
                optSmoke0.Checked = True
            Else
                txtSmoke.Text = "1"
                optSmoke1.Checked = True
            End If
            ' Without extra parentheses, + binds tighter than &, so the year gets 543 added before
            ' the month and day digits are appended.
            Label24.Text = "ข้อมูลจาก SPECIALPP เมือ " & DateTime.ParseExact(CDbl(dsPPSpecial.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsPPSpecial.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        End If


        ' The cholesterol flag is "1" when the latest lab row joined to a price-list entry with
        ' LABFU_CODE 0541602 has a positive result, with a null result counting as 0. In that case
        ' the value and date are shown; otherwise the flag is "0".
        dsLab = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,LABRESULT", "m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE)  ", " WHERE PID = '" & Replace(Replace(Me.txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'  AND LABFU_CODE = '0541602' AND  IFNULL(LABRESULT,0) > 0 ORDER BY DATE_SERV DESC LIMIT 1")
        If dsLab.Tables(0).Rows.Count > 0 Then
            txtCHOL.Text = "1"
            optCHOL1.Checked = True
            txtCHOL_result.Text = dsLab.Tables(0).Rows(0)("LABRESULT")
            txtDATE_CHOL.Text = DateTime.ParseExact(CDbl(dsLab.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsLab.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Else
            txtCHOL.Text = "0"
            optCHOL0.Checked = True
        End If

    End Sub
#Region "PART CODE 2"
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        ' The picker is only made visible here; its Enter key, focus loss and value changes copy
        ' its date into txtDATE_SERV.
        DateTimePicker1.Visible = True
    End Sub
    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
        ' Losing focus also commits the picked date, hides the picker and moves on to the diabetes
        ' field.
        txtDM.Select()
    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

#Region "DateTimePicker1"
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Dim objDate As Date
        Dim re_date As Date
        Try
            If e.KeyCode = Keys.Enter Then
                ' Slashes and underscores are stripped so that a blank input mask counts as empty.
                ' An empty date is accepted, and focus still moves to txtDM.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    objDate = CDate(txtDATE_SERV.Text)
                    ' The typed date is shifted back 543 years before CheckDateToday compares it
                    ' with today. A rejected date is cleared and marked pink, and focus is put
                    ' back into the field.
                    re_date = objDate.AddYears(-543)
                    If CheckDateToday(re_date.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If
                txtDM.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two checks as the Enter handler when focus leaves. On error it clears the box
    ''' and marks it pink but does not reselect it, so focus still moves on.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        Dim objDate As Date
        Dim re_date As Date
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            End If
            objDate = CDate(txtDATE_SERV.Text)
            re_date = objDate.AddYears(-543)
            If CheckDateToday(re_date.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
            End If
        Else
        End If
    End Sub


#End Region

    Private Sub txtDm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only "0" or "1" is accepted. A valid entry ticks the matching option, recomputes
                ' through CheckCVD and moves to the smoking field. An invalid one shows the
                ' message and leaves focus where it is.
                If txtDM.Text.Replace("/", "").Replace("_", "") <> "0" And txtDM.Text.Replace("/", "").Replace("_", "") <> "1" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If txtDM.Text = "0" Then
                        optDm0.Checked = True
                    Else
                        optDm1.Checked = True
                    End If
                    Call CheckCVD()
                    txtSmoke.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDM.Leave
        ' Unlike the Enter handler, leaving does not call CheckCVD, and focus always moves to the
        ' smoking field, even after the error message.
        If txtDM.Text.Replace("/", "").Replace("_", "") <> "0" And txtDM.Text.Replace("/", "").Replace("_", "") <> "1" Then
            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If txtDM.Text = "0" Then
                optDm0.Checked = True
            Else
                optDm1.Checked = True
            End If
        End If
        txtSmoke.Select()
    End Sub

    Private Sub optDm0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDm0.Click
        ' Clicking an option writes the matching code into txtDM so the text box and the options
        ' stay in step, then recomputes through CheckCVD.
        txtDM.Text = "0"
        Call CheckCVD()
    End Sub
    Private Sub optDm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDm1.Click
        txtDM.Text = "1"
        Call CheckCVD()
    End Sub

    Private Sub txtSMOKE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmoke.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The same 0/1 rule as the diabetes field applies here, but focus moves to the
                ' cholesterol field before CheckCVD runs.
                If txtSmoke.Text.Replace("/", "").Replace("_", "") <> "0" And txtSmoke.Text.Replace("/", "").Replace("_", "") <> "1" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If txtSmoke.Text = "0" Then
                        optSmoke0.Checked = True
                    Else
                        optSmoke1.Checked = True
                    End If
                    txtCHOL.Select()
                    Call CheckCVD()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
