' Looks up one person and shows their identity details, picture and nutrition records on the form.
' Pressing Enter in the last-name box while no PID or CID is entered opens a name-search dialog. A
' PID from that dialog is resolved to a CID, and SearchData loads the matching m_person row into
' the text boxes, computes the age and picks a picture. Showdata then reads that person's
' m_nutrition rows through the shared pPID, and DisplayData turns each row into a ListView1 line.
' Both queries skip rows whose STATUS_AF is '8'.
Imports System.Data
Imports System.IO

Partial Public Class frmNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the SEX column in SearchData and read by ShowImage to choose the default picture.
    ''' </summary>
    Dim tmpSex As String
    ''' <summary>
    ''' SearchData fills these three age parts only when the birth date is valid and earlier than
    ''' now.
    ''' </summary>
    Dim tmpAge As String
    Dim tmpAgeM As String
    Dim tmpAgeD As String

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Starts a name search from the last-name box, then loads the chosen person through
    ''' SearchData.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                ' The CID test strips the mask's underscores and spaces, so an untouched masked
                ' box counts as empty.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        ' The dialog is modal, so vLname and vName are set only for its lifetime;
                        ' vLname is reset as soon as it closes.
                        Dim sf As New frmNameSearch
                        sf.ShowDialog()
                        vLname = ""

                        ' A non-empty pPID after the dialog is taken as the chosen person; it is
                        ' resolved to a CID because SearchData looks people up by tmpCID.
                        If pPID <> "" Then
                            Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If (dss.Tables(0).Rows.Count() = 1) Then
                                tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString()
                                SearchData()
                            ElseIf dss.Tables(0).Rows.Count() > 1 Then
                                ' Zero or several matches stop here with a message, and pPID keeps
                                ' its value.
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                        ' Cleared after SearchData and Showdata have finished with it, so a later
                        ' search does not reuse the old PID.
                        pPID = ""
                    End If

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the person keyed by tmpCID into the form. Only the first returned row is used, and
    ''' nothing happens when no row matches.
    ''' </summary>
    Private Sub SearchData()

        ' Clears the identity boxes first, so a null column shows as blank rather than the
        ' previous person's value.
        ClearData()

        Dim dss As DataSet
        Dim prs As String = ""

        dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")

        If (dss.Tables(0).Rows.Count() > 0) Then

            txtPID.Text = dss.Tables(0).Rows(0).Item("PID").ToString()

            ' Showdata reads its records by this shared value, so it must be set before Showdata
            ' runs.
            pPID = txtPID.Text

            hHID = dss.Tables(0).Rows(0).Item("HID").ToString()

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = dss.Tables(0).Rows(0).Item("HN").ToString()
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("CID")) Then
                ' The stored CID is passed through Decode, and the decoded text replaces tmpCID
                ' for ShowImage's lookup.
                txtCID.Text = Decode(dss.Tables(0).Rows(0).Item("CID")).ToString()
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("PRENAME")) Then
                prs = dss.Tables(0).Rows(0).Item("PRENAME").ToString()
                ' The prename code is turned into text and placed directly before the first name,
                ' with no space between them.
                prs = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(prs)
            Else
                prs = Nothing
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = prs & Decode(dss.Tables(0).Rows(0).Item("NAME")).ToString()
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(dss.Tables(0).Rows(0).Item("LNAME")).ToString()
            Else
                txtLName.Text = ""
            End If


            If Not IsDBNull(dss.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = dss.Tables(0).Rows(0).Item("SEX").ToString()
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            Dim tmpBIRTH As String
            ' BIRTH is read as an eight-digit yyyyMMdd string; a null or empty value leaves the
            ' birth and age boxes blank.
            If Not IsDBNull(dss.Tables(0).Rows(0).Item("BIRTH")) And dss.Tables(0).Rows(0).Item("BIRTH") <> "" Then

                ' Adds 543 to the first four digits and keeps the month and day, so "20150312"
                ' becomes "25580312". This string is then parsed with the current culture.
                tmpBIRTH = CDbl(dss.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dss.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim d1 As Date = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                If CheckDate(d1.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim DateOfBirth As DateTime
                    DateOfBirth = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim years As Integer = 0
                    Dim months As Integer = 0
                    Dim days As Integer = 0
                    Dim years_months_days As String = Nothing
                    ' Only a birth date earlier than now gives an age; a later one shows the
                    ' invalid-date text.
                    If (DateOfBirth < Date.Now) Then
                        Dim age As TimeSpan = Date.Now - DateOfBirth
                        ' The elapsed ticks are read as a date counted from 1 January of year 1,
                        ' so each part minus one gives the age. For example, 400 days becomes 5
                        ' February of year 2, which gives 1 year, 1 month and 4 days.
                        Dim years_months_days_age As DateTime = New DateTime(age.Ticks)
                        years = years_months_days_age.Year - 1
                        months = years_months_days_age.Month - 1
                        days = years_months_days_age.Day - 1

                        txtAGE.Text = years.ToString() & " ปี " & months.ToString() & " เดือน " & days.ToString() & " วัน "

                        tmpAge = years.ToString()
                        tmpAgeM = months.ToString()
                        tmpAgeD = days.ToString()
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' Adding a record is enabled only once a person has been loaded.
            cmdAdd.Enabled = True

            ListView1.Items.Clear()

            txtDATE_SERV.Select()

            ' When vImage is "0", pictures come from files under PicPer. The order tried is
            ' PID.png, PID.jpg, CID.png, then CID without spaces .jpg, then a default picture
            ' chosen by SEX.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    If dss.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ' Any other vImage value reads the picture from the database instead.
                ShowImage()
            End If


            Showdata()
        End If

    End Sub

    ''' <summary>
    ''' Reads the first IMG blob stored for the displayed CID and shows it. With no stored row, the
    ''' default picture for tmpSex is shown.
    ''' </summary>
    Private Sub ShowImage()
        Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If (dss.Tables(0).Rows.Count() > 0) Then
            Try
                Dim imageData As [Byte]() = DirectCast(dss.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New IO.MemoryStream(imageData)
                Dim returnImage As Image = Image.FromStream(ms)
                PictureBox1.Image = returnImage
                ms.Close()
            Catch ex As Exception
                ' If the bytes cannot be decoded, the previous picture is left in place.
                Exit Sub
            End Try
        Else
            ' Any SEX value other than "1", including an empty one, falls to the woman picture.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the identity and age boxes only; the sex box, picture and list are left for
    ''' SearchData to overwrite.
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

    Private Sub Showdata()

        ' Records are sorted newest service date first, so the top list line is the latest visit.
        Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_nutrition ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If (dss.Tables(0).Rows.Count() > 0) Then
            DisplayData(dss)
            ' The count uses a thousands separator, for example 1234 shows as "1,234".
            Label9.Text = "จำนวน " & dss.Tables(0).Rows.Count().ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one line per row. The column order is ROWID,
    ''' raw DATE_SERV, formatted date, weight, height, head circumference, development, food,
    ''' bottle, provider, place, CODE_ID and last update. Any exception is reported in a message
    ''' box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr As String() = Nothing
        Dim dr As DataRow
        Dim itemX As ListViewItem
        Dim tmpY As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the list from redrawing while lines are added, and EndUpdate at
            ' the end redraws it once.
            ListView1.BeginUpdate()

            For Dsp As Integer = 0 To ds.Tables(0).Rows.Count() - 1
                dr = ds.Tables(0).Rows(Dsp)

                itemX = ListView1.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("DATE_SERV")) Then
                    itemX.SubItems.Add(dr("DATE_SERV"))
                    ' Uses the same year shift as the birth date, for example "20150312" becomes
                    ' "25580312", and shows it in "d MMM yyyy" form.
                    itemX.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    itemX.SubItems.Add("")
                    itemX.SubItems.Add("")
                End If
                ' A null measurement shows placeholder text instead of an empty cell.
                If Not IsDBNull(dr("WEIGHT")) Then
                    itemX.SubItems.Add(dr("WEIGHT"))
                Else
                    itemX.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("HEIGHT")) Then
                    itemX.SubItems.Add(dr("HEIGHT"))
                Else
                    itemX.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("HEADCIRCUM")) Then
                    itemX.SubItems.Add(dr("HEADCIRCUM"))
                Else
                    itemX.SubItems.Add("ไม่บันทึก")
                End If
                ' A null code gives an empty cell, while an unknown code gives the placeholder
                ' text.
                If Not IsDBNull(dr("CHILDDEVELOP")) Then
                    If dr("CHILDDEVELOP") = "1" Then
                        itemX.SubItems.Add("ปกติ")
                    ElseIf dr("CHILDDEVELOP") = "2" Then
                        itemX.SubItems.Add("สงสัยช้ากว่าปกติ")
                    ElseIf dr("CHILDDEVELOP") = "3" Then
                        itemX.SubItems.Add("ช้ากว่าปกติ")
                    Else
                        itemX.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If

                ' Codes 1 to 5 and 0 each map to a feeding label, and any other value gets the
                ' placeholder text.
                If Not IsDBNull(dr("FOOD")) Then
                    If dr("FOOD") = "1" Then '1 นมแม่อย่างเดียว 2 นมแม่และน้ำ 3 นมแม่และนมผสม 4 นมผสมอย่างเดียว 5 นมและอาหารอื่น ๆ'
                        itemX.SubItems.Add("นมแม่อย่างเดียว")
                    ElseIf dr("FOOD") = "2" Then
                        itemX.SubItems.Add("นมแม่และน้ำ")
                    ElseIf dr("FOOD") = "3" Then
                        itemX.SubItems.Add("นมแม่และนมผสม")
                    ElseIf dr("FOOD") = "4" Then
                        itemX.SubItems.Add("นมผสมอย่างเดียว")
                    ElseIf dr("FOOD") = "5" Then
                        itemX.SubItems.Add("นมและอาหารอื่นๆ")
                    ElseIf dr("FOOD") = "0" Then
                        itemX.SubItems.Add("เลิกดื่มนมแล้ว")
                    Else
                        itemX.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If
                If Not IsDBNull(dr("BOTTLE")) Then
                    If dr("BOTTLE") = "1" Then '1 ใช้ 2 ไม่ใช้'
                        itemX.SubItems.Add("ใช้ขวดนม")
                    ElseIf dr("BOTTLE") = "2" Then
                        itemX.SubItems.Add("ไม่ใช้ขวดนม")
                    Else
                        itemX.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If
                If Not IsDBNull(dr("PROVIDER")) Then
                    ' The provider code is turned into a name by a separate lookup, made once for
                    ' each row.
                    itemX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    itemX.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("NUTRITIONPLACE")) Then
                    ' Shows the place code followed by " : " and the hospital name looked up for
                    ' it.
                    itemX.SubItems.Add(dr("NUTRITIONPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("NUTRITIONPLACE")))
                Else
                    itemX.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("CODE_ID")) Then
                    itemX.SubItems.Add(dr("CODE_ID"))
                Else
                    itemX.SubItems.Add("")
                End If
                ' D_UPDATE holds yyyyMMddHHmmss. The date part is checked with CheckDate before
                ' the whole string is parsed, so "20150312143000" becomes "25580312143000".
                If Not IsDBNull(dr("D_UPDATE")) Then
                    If dr("D_UPDATE") <> "" Then
                        Dim dUp = Date.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(dUp.ToString("dd/MM/yyyy")) = False Then
                            itemX.SubItems.Add("")
                        Else
                            itemX.SubItems.Add(Date.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        itemX.SubItems.Add("")
                    End If
                Else
                    itemX.SubItems.Add("")
                End If

                ' Even-numbered lines get a light background for striping.
                If itemX.Index Mod 2 = 0 Then
                    itemX.BackColor = Color.MintCream
                End If

                ' Set after the striping, so a STATUS_AF of "0" always shows orange, even on a
                ' striped line.
                If dr("STATUS_AF") = "0" Then
                    itemX.BackColor = Color.Orange
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
