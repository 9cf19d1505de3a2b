' Fills ListView2 with one row per person record from a DataSet. Stored codes become display
' labels, the CID, NAME and LNAME columns are passed through ModEnCrypt.Decode, an age is worked
' out from the birth date, and rows are tinted by status. For each row it also draws the person's
' picture, either from a file under PicPer or from the m_image_person table depending on vImage,
' and falls back to a man or woman default picture chosen by SEX. Clicks on the two list views
' hand off to their action routines. The ListView2 action copies the selected PID into
' ModVariable.pPID, then enables the save controls and runs SearchPerson.
Imports System.IO
Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only ds.Tables(0) is read. The SubItems.Add calls fill columns left to right in call order,
    ''' so inserting or moving one shifts every later column.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim drow As DataRow, lvi As ListViewItem, FirstName As String = "", CID As String, GetPreName As String = "", BDATE As String, DeadDate As String
        Dim DateServer As Date, VN As String = "", PID As String, FullnamePic As String, PreNamePic As String = "", i As Integer
        Dim SDATE As Date, DateDiff As TimeSpan, AGESDATE As Date, AGEY As Integer, AGEM As Integer, AGED As Integer, AGE As String
        ' ParseExact throws a FormatException if the returned text does not match yyyyMMddHHmmss
        ' exactly; this runs before the Try, so such a failure reaches the caller instead of the
        ' error box below.
        DateServer = Date.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        CID = "" : PID = "" : FullnamePic = ""
        XLocation = 25 : YLocation = 25 'กำหนดจุดเริ่มต้นของรูป
        PicWidth = 100 : PicHeight = 120
        ' The icon indexes 2 and 3 chosen per row below are positions in ImageList1.
        ListView2.SmallImageList = ImageList1
        Try
            ListView2.Items.Clear()
            ' Redrawing is suspended while many items and subitems are added and resumes at
            ' EndUpdate after the loop.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                If Not IsDBNull(drow("USER_REC")) Then
                    ' The lookup runs only when USER_REC is present.
                    FirstName = Lc_Business.SELECT_NAME_USERID(drow("USER_REC"))
                End If

                ' Only SEX "1" picks icon 2; every other value, including unknown codes, picks
                ' icon 3. The same test later chooses the sex label and the default picture.
                If drow("SEX") = "1" Then
                    lvi = ListView2.Items.Add("", 2)
                Else
                    lvi = ListView2.Items.Add("", 3)
                End If

                If Not IsDBNull(drow("PID")) Then                                               'เลขบัตร
                    lvi.SubItems.Add(drow("PID"))
                    ' PID is kept outside the row so it can caption this row's picture.
                    PID = drow("PID")
                Else
                    lvi.SubItems.Add("-")
                    PID = ""
                End If
                If Not IsDBNull(drow("HN")) Then                                                'HN
                    lvi.SubItems.Add(drow("HN"))
                    ' Once any row has an HN, chkHN stays disabled for the rest of this fill;
                    ' nothing in this method enables it again.
                    chkHN.Enabled = False
                Else
                    lvi.SubItems.Add("-")

                End If
                If Not IsDBNull(drow("CID")) Then                                               'เลขบัตร
                    ' A failed decode is caught for this column alone, so one bad value shows the
                    ' Thai error label instead of aborting the whole list.
                    Try
                        lvi.SubItems.Add(ModEnCrypt.Decode(drow("CID")))
                        ' The decoded value is kept as CID because it names the picture file and
                        ' keys the m_image_person lookup.
                        CID = ModEnCrypt.Decode(drow("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                        CID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("PRENAME")) Then
                    GetPreName = Lc_Business.SELECT_NAME_PRENAME(drow("PRENAME"))
                End If
                Try
                    ' The prename text is joined straight onto the first name with no space, and a
                    ' single space separates first and last name. A decode failure in either part
                    ' puts the error label in this column.
                    lvi.SubItems.Add(GetPreName & ModEnCrypt.Decode(drow("NAME")) & " " & ModEnCrypt.Decode(drow("LNAME")))
                    FullnamePic = GetPreName & ModEnCrypt.Decode(drow("NAME")) & " " & ModEnCrypt.Decode(drow("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If drow("SEX") = "1" Then
                    lvi.SubItems.Add("ชาย")
                Else
                    lvi.SubItems.Add("หญิง")
                End If
                '----------------------------------------------------------------------------------------------------------------------------------------------------
                If IsDBNull(drow("BIRTH")) Then
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                    lvi.SubItems.Add("")
                Else
                    If drow("BIRTH") <> "" Then
                        ' Adds 543 to the four-digit year and keeps the month and day, e.g.
                        ' "19870315" becomes 1987+543 = 2530, giving "25300315". It expects at
                        ' least eight characters.
                        BDATE = CDbl(drow("BIRTH").ToString.Substring(0, 4)) + 543 & drow("BIRTH").ToString.Substring(4, 4)
                        ' ParseExact uses CurrentCulture, so how the shifted year is read depends
                        ' on that culture's calendar. When CheckDate on the dd/MM/yyyy text
                        ' returns False, both the birth and age columns are left blank.
                        If ModEnCrypt.CheckDate(Date.ParseExact(BDATE, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            SDATE = Date.ParseExact(BDATE, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            AGEY = 0 : AGEM = 0 : AGED = 0 : AGE = Nothing
                            'ถ้าวันที่ ต้องน้อยกว่าวันที่วันนี้
                            If SDATE < Date.Now Then
                                ' Only past dates get an age; a date not earlier than now gets the
                                ' Thai invalid-date label instead.
                                DateDiff = Date.Now - SDATE
                                ' The elapsed time is turned into a date counted from 1 January of
                                ' year 1, so subtracting 1 from its year, month and day gives
                                ' whole years, months and days. E.g. 400 days gives 0002-02-05,
                                ' which is 1 year 1 month 4 days; leftover hours are dropped.
                                AGESDATE = New Date(DateDiff.Ticks)
                                AGEY = AGESDATE.Year - 1
                                AGEM = AGESDATE.Month - 1
                                AGED = AGESDATE.Day - 1
                                AGE = AGEY.ToString & " ปี " & AGEM.ToString & " เดือน " & AGED.ToString & " วัน "
                            Else
                                AGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The date shown is the same parsed value, written as day, short month
                            ' name and year.
                            lvi.SubItems.Add(Date.ParseExact(BDATE, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvi.SubItems.Add(AGE)
                        Else
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                        End If
                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                        lvi.SubItems.Add("")
                    End If

                End If
                'กรุ๊ปเลือด
                If Not IsDBNull(drow("ABOGROUP")) Then
                    ' ABOGROUP 1 to 4 map to A, B, AB and O. RHGROUP "1" adds Rh+, "2" adds Rh-,
                    ' and any other or null RHGROUP shows the letter alone. Other ABO codes show
                    ' blank.
                    Select Case drow("ABOGROUP")
                        Case "1"
                            If Not IsDBNull(drow("RHGROUP")) Then
                                If drow("RHGROUP") = "1" Then
                                    lvi.SubItems.Add("A Rh+")
                                ElseIf drow("RHGROUP") = "2" Then
                                    lvi.SubItems.Add("A Rh-")
                                Else
                                    lvi.SubItems.Add("A")
                                End If
                            Else
                                lvi.SubItems.Add("A")
                            End If
                        Case "2"
                            If Not IsDBNull(drow("RHGROUP")) Then
                                If drow("RHGROUP") = "1" Then
                                    lvi.SubItems.Add("B Rh+")
                                ElseIf drow("RHGROUP") = "2" Then
                                    lvi.SubItems.Add("B Rh-")
                                Else
                                    lvi.SubItems.Add("B")
                                End If
                            Else
                                lvi.SubItems.Add("B")
                            End If
                        Case "3"
                            If Not IsDBNull(drow("RHGROUP")) Then
                                If drow("RHGROUP") = "1" Then
                                    lvi.SubItems.Add("AB Rh+")
                                ElseIf drow("RHGROUP") = "2" Then
                                    lvi.SubItems.Add("AB Rh-")
                                Else
                                    lvi.SubItems.Add("AB")
                                End If
                            Else
                                lvi.SubItems.Add("AB")
                            End If
                        Case "4"
                            If Not IsDBNull(drow("RHGROUP")) Then
                                If drow("RHGROUP") = "1" Then
                                    lvi.SubItems.Add("O Rh+")
                                ElseIf drow("RHGROUP") = "2" Then
                                    lvi.SubItems.Add("O Rh-")
                                Else
                                    lvi.SubItems.Add("O")
                                End If
                            Else
                                lvi.SubItems.Add("O")
                            End If
                        Case Else
                            lvi.SubItems.Add("")
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If

                '-------------------------สถานะ สมรส
                If Not IsDBNull(drow("MSTATUS")) Then
                    ' Codes 1 to 6 and 9 map to Thai marital status labels, and an empty code
                    ' shows blank. A null value shows "-".
                    Select Case drow("MSTATUS")
                        Case "1"
                            lvi.SubItems.Add("โสด")
                        Case "2"
                            lvi.SubItems.Add("คู่")
                        Case "3"
                            lvi.SubItems.Add("ม่าย")
                        Case "4"
                            lvi.SubItems.Add("หย่า")
                        Case "5"
                            lvi.SubItems.Add("แยก")
                        Case "6"
                            lvi.SubItems.Add("สมณะ")
                        Case "9"
                            lvi.SubItems.Add("ไม่ทราบ")
                        Case ""
                            lvi.SubItems.Add("")
                    End Select
                Else
                    lvi.SubItems.Add("-")
                End If
                '-----------------------------------------------------------------------
                If Not IsDBNull(drow("RACE")) Then
                    ' RACE is looked up with the same SELECT_NAME_NATION routine used for NATION.
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_NATION(drow("RACE")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("NATION")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_NATION(drow("NATION")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("RELIGION")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_RELIGION(drow("RELIGION")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("EDUCATION")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_EDUCATION(drow("EDUCATION")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("OCCUPATION_OLD")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_OCCUPATION_OLD(drow("OCCUPATION_OLD")))
                Else
                    lvi.SubItems.Add("-")
                End If
                ' Both lookups are keyed on the raw PID value with no null check here.
                lvi.SubItems.Add(Lc_Business.SELECT_NAME_CARD_PID(drow("PID")))             'บัตรทอง
                lvi.SubItems.Add(Lc_Business.SELECT_NAME_DRUGALLERGY_PID(drow("PID")))      'แพ้ยา
                If Not IsDBNull(drow("DISCHARGE")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_DISCHARGE(drow("DISCHARGE")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("TYPEAREA")) Then
                    lvi.SubItems.Add(drow("TYPEAREA"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(drow("FSTATUS")) Then
                    ' "1" and "2" map to Thai household role labels; any other code is shown as it
                    ' is, with an orange subitem background to flag it.
                    If drow("FSTATUS") = "1" Then
                        lvi.SubItems.Add("เจ้าบ้าน")
                    ElseIf drow("FSTATUS") = "2" Then
                        lvi.SubItems.Add("ผู้อาศัย")
                    Else
                        lvi.SubItems.Add(drow("FSTATUS"))
                        lvi.SubItems(14).BackColor = Color.Orange
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(drow("VSTATUS")) Then
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_VSTATUS(drow("VSTATUS")))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(drow("SMOKE")) Then
                    ' SMOKE, ALCOHOL and EXERCISE each map codes 1 to 4 to Thai labels. Other
                    ' codes and nulls fall to the same Thai no-data label.
                    If drow("SMOKE") = "1" Then
                        lvi.SubItems.Add("ไม่สูบ")
                    ElseIf drow("SMOKE") = "2" Then
                        lvi.SubItems.Add("นานๆ ครั้ง")
                    ElseIf drow("SMOKE") = "3" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf drow("SMOKE") = "4" Then
                        lvi.SubItems.Add("เลิกแล้ว")
                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    End If
                Else
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                End If
                If Not IsDBNull(drow("ALCOHOL")) Then
                    If drow("ALCOHOL") = "1" Then
                        lvi.SubItems.Add("ไม่ดื่ม")
                    ElseIf drow("ALCOHOL") = "2" Then
                        lvi.SubItems.Add("นานๆ ครั้ง")
                    ElseIf drow("ALCOHOL") = "3" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf drow("ALCOHOL") = "4" Then
                        lvi.SubItems.Add("เลิกแล้ว")
                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    End If

                Else
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                End If
                If Not IsDBNull(drow("EXERCISE")) Then
                    If drow("EXERCISE") = "1" Then
                        lvi.SubItems.Add("ไม่ออกกำลังกาย")
                    ElseIf drow("EXERCISE") = "2" Then
                        lvi.SubItems.Add("<3 ครั้ง/สัปดาห์")
                    ElseIf drow("EXERCISE") = "3" Then
                        lvi.SubItems.Add("3 ครั้ง/สัปดาห์")
                    ElseIf drow("EXERCISE") = "4" Then
                        lvi.SubItems.Add(">3 ครั้ง/สัปดาห์")
                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    End If

                Else
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                End If
                If Not IsDBNull(drow("MOVEIN")) Then
                    If drow("MOVEIN") <> "" Then
                        ' MOVEIN gets the same +543 year shift as BIRTH, e.g. "20150701" becomes
                        ' "25580701", and is shown as day, short month and year. An empty string
                        ' leaves the column blank.
                        DeadDate = CDbl(drow("MOVEIN").ToString.Substring(0, 4)) + 543 & drow("MOVEIN").ToString.Substring(4, 4)
                        lvi.SubItems.Add(Date.ParseExact(DeadDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                ' Tints are applied in order, so a later rule overrides an earlier one.
                ' Even-indexed rows start MintCream, DISCHARGE other than "9" turns the row
                ' LightPink, and STATUS_AF "0" makes it Orange above both.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
                If drow("DISCHARGE").ToString <> "9" Then
                    lvi.BackColor = Color.LightPink
                End If
                If drow("STATUS_AF").ToString = "0" Then
                    lvi.BackColor = Color.Orange
                End If
                ' ROWID is recorded only at this point. If a row fails earlier in its columns, the
                ' error message shows the ROWID of the previous row.
                VN = drow("ROWID")
                ' When vImage is "0", pictures come from files named after the decoded CID, with
                ' man.png or woman.png as the fallback; otherwise the IMG column in m_image_person
                ' is used.
                If vImage = "0" Then
                    If IO.File.Exists(PicPer & CID & ".jpg") Then
                        DrawPictureBox(PicPer & CID & ".jpg", PID, FullnamePic)
                    Else
                        If drow("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", PID, FullnamePic)
                        Else
                            DrawPictureBox(PicPer & "woman.png", PID, FullnamePic)
                        End If
                    End If
                Else
                    'เรียกใช้รูปจาก database
                    Dim dsImg As DataSet, img() As Byte, ms As MemoryStream, returnImage As Image
                    ' Backslashes and single quotes in CID are doubled before being placed inside
                    ' the quoted WHERE value, so those characters stay inside the string literal.
                    dsImg = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & CID.Replace("\", "\\").Replace("'", "''") & "'")
                    If dsImg.Tables(0).Rows.Count > 0 Then
                        'ถ้าเจอรูป
                        img = dsImg.Tables(0).Rows(0)("IMG")
                        ms = New MemoryStream(img)
                        ' The MemoryStream is left open because Image.FromStream needs its stream
                        ' for as long as the image is in use. Only the first matching row's bytes
                        ' are drawn.
                        returnImage = Image.FromStream(ms)
                        DrawPictureBox2(returnImage, PID, FullnamePic)
                    Else
                        'ถ้าไม่เจอรูป

                        If drow("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", PID, FullnamePic)
                        Else
                            DrawPictureBox(PicPer & "woman.png", PID, FullnamePic)
                        End If
                    End If
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any exception in the loop stops the fill at that row and shows the message with the
            ' last recorded ROWID.
            MessageBox.Show(ex.Message & " " & VN, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A click and a selection change both route to ListView1Action, so one user selection can run
    ''' it more than once.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub
    Private Sub ListView2Action()
        Dim lvi As ListViewItem
        ' With several rows selected, pPID ends up with the last one's PID column text, which is
        ' "-" for a null PID. With none selected, pPID keeps its earlier value.
        For i As Integer = 0 To Me.ListView2.SelectedItems.Count - 1
            lvi = Me.ListView2.SelectedItems(i)
            ModVariable.pPID = lvi.SubItems(1).Text
        Next
        ' Adding and saving are enabled only after a ListView2 click, and SearchPerson then runs
        ' with the pPID just set.
        cmdAddPerson2.Enabled = True
        cmdSave.Enabled = True
        SearchPerson()
    End Sub
End Class
