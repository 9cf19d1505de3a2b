' Shows one household on the form: its stored picture, a list of its residents with a picture tile
' for each, and the buttons that open the household data dialog or start a new household.
' ShowImage loads the picture by the form's household ID (hHID). DisplayData2 takes a resident
' DataSet and fills ListView2 with one row per resident, then draws a tile whose picture comes
' from a folder or the database depending on vImage. The add-household handler sets the form's
' add/update flags and empties the fields before the user starts typing.
Imports System.Windows.Forms.ListViewItem
Imports System.Globalization
Imports MySql.Data.MySqlClient
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    Private Sub ShowImage()
        ' The household ID is escaped with MySqlHelper.EscapeString because it is placed inside a
        ' quoted literal in the WHERE clause.
        Dim ds4 As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_home ", " WHERE HID  = '" & MySqlHelper.EscapeString(hHID) & "'")
        'Get ข้อมูลจาก Table Image Store
        If ds4.Tables(0).Rows.Count > 0 Then
            ' If the bytes cannot be decoded into an image, the exception is ignored and
            ' PictureBox1 keeps the picture it already had.
            Try
                Dim cImages As Image
                Dim cHISDATA As Byte() = ds4.Tables(0).Rows(0).Item("IMG")
                Dim cMS As New System.IO.MemoryStream(CType(cHISDATA, Byte()))
                cImages = Image.FromStream(CType(cMS, System.IO.Stream))
                PictureBox1.Image = cImages
                cMS.Close()
            Catch ex4 As Exception
            End Try
        Else
            ' With no stored row the picture is cleared, so the previous household's image is not
            ' left on screen.
            PictureBox1.Image = Nothing
        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ValueList() As String = Nothing
        Dim dr As DataRow
        Dim iValue As Integer
        Dim item As ListViewItem
        Dim SearchResult As String = ""
        Dim _CID As String, _DOB As String, _PID As String, _NAME As String
        Dim PerPic As String = ""
        Dim _PreName As String = ""
        Dim date1 As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        _CID = "" : _PID = "" : _NAME = ""
        ListView2.SmallImageList = ImageList1 'รับค่ารูปภาพสำหรับการ insert เข้าไปใน   
        ' These tile position and size values are reset on every call, before any DrawPictureBox
        ' call in the loop.
        XLocation = 25
        YLocation = 25
        PicWidth = 100
        PicHeight = 120
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting while rows are added and is paired with
            ' EndUpdate after the loop.
            ListView2.BeginUpdate()
            For iValue = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iValue)

                If Not IsDBNull(dr.Item("USER_REC")) Then SearchResult = Lc_Business.SELECT_NAME_USERID(dr.Item("USER_REC"))

                ' SEX "1" selects icon 6 in ImageList1 and any other value selects icon 7; the
                ' same test later picks the gender text and the default picture.
                If dr.Item("SEX") = "1" Then
                    item = ListView2.Items.Add("", 6)
                Else
                    item = ListView2.Items.Add("", 7)
                End If
                If dr.Item("FSTATUS") = "1" Then
                    item.SubItems.Add("เจ้าบ้าน")
                Else
                    item.SubItems.Add("ผู้อาศัย")
                End If

                If Not IsDBNull(dr.Item("PID")) Then
                    item.SubItems.Add(dr.Item("PID"))
                    _PID = dr.Item("PID")
                Else
                    item.SubItems.Add("-")
                    _PID = ""
                End If

                If Not IsDBNull(dr.Item("HN")) Then
                    item.SubItems.Add(dr.Item("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' CID is stored encoded. If Decode fails, the cell shows an error text and _CID
                ' becomes "x", so the picture lookup below searches for "x" rather than a real ID.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        item.SubItems.Add(Decode(dr.Item("CID")))
                        _CID = Decode(dr.Item("CID"))
                    Catch ex3 As Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                        _CID = "x" 'Incase ผิด
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("PRENAME")) Then _PreName = Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))

                Try
                    ' The full name is prefix + decoded first name + space + decoded last name. If
                    ' either decode fails, the error text is shown and _NAME is emptied for the
                    ' tile caption.
                    item.SubItems.Add(_PreName + Decode(dr.Item("NAME")) + " " + Decode(dr.Item("LNAME")))
                    _NAME = _PreName + Decode(dr.Item("NAME")) + " " + Decode(dr.Item("LNAME"))
                Catch ex5 As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                    _NAME = ""
                End Try

                If dr.Item("SEX") = "1" Then
                    item.SubItems.Add("ชาย")
                Else
                    item.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr.Item("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                    item.SubItems.Add("")
                Else
                    If dr.Item("BIRTH") <> "" Then
                        ' BIRTH is expected as yyyyMMdd. Adding 543 to the year turns a Gregorian
                        ' year into a Buddhist-era year, e.g. "19900515" becomes "25330515". How
                        ' that year is read afterwards depends on the calendar of
                        ' CultureInfo.CurrentCulture.
                        Dim _str As String = CDbl(dr.Item("BIRTH").ToString.Substring(0, 4)) + 543 & dr.Item("BIRTH").ToString.Substring(4, 4)
                        Dim _CheckDateFormat As DateTime = DateTime.ParseExact(_str, "yyyyMMdd", CultureInfo.CurrentCulture)
                        If CheckDate(_CheckDateFormat.ToString("dd/MM/yyyy")) Then
                            Dim dateValue As DateTime = DateTime.ParseExact(_str, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim _ageY As Integer = 0
                            Dim _ageM As Integer = 0
                            Dim _ageD As Integer = 0
                            Dim _age As String = Nothing
                            ' A birth date that is not earlier than now shows the invalid-date
                            ' text instead of an age.
                            If dateValue < DateTime.Now Then
                                ' The elapsed ticks are turned into a DateTime counted from 1
                                ' January of year 1, so subtracting 1 from each part gives the
                                ' age. Example: 400 days elapsed gives 5 February of year 2, which
                                ' shows as 1 year 1 month 4 days.
                                Dim toDay As New DateTime(DateTime.Now.Subtract(dateValue).Ticks)
                                _ageY = toDay.Year - 1
                                _ageM = toDay.Month - 1
                                _ageD = toDay.Day - 1
                                _age = _ageY.ToString + " ปี " + _ageM.ToString + " เดือน " + _ageD.ToString + " วัน "
                            Else
                                _age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            item.SubItems.Add(DateTime.ParseExact(_str, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            item.SubItems.Add(_age)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(dr.Item("MSTATUS")) Then
                    ' Each marital-status code maps to a Thai label. A code not listed here adds
                    ' no cell, so every later column for that row moves one place left.
                    Select Case dr.Item("MSTATUS")
                        Case "1"
                            item.SubItems.Add("โสด")
                        Case "2"
                            item.SubItems.Add("คู่")
                        Case "3"
                            item.SubItems.Add("ม่าย")
                        Case "4"
                            item.SubItems.Add("หย่า")
                        Case "5"
                            item.SubItems.Add("แยก")
                        Case "6"
                            item.SubItems.Add("สมณะ")
                        Case "9"
                            item.SubItems.Add("ไม่ทราบ")
                        Case "" : item.SubItems.Add("ไม่บันทึก")
                    End Select
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("DISCHARGE")) Then
                    Select Case dr.Item("DISCHARGE")
                        Case "1"
                            item.SubItems.Add("ตาย")
                        Case "2"
                            item.SubItems.Add("ย้าย")
                        Case "3"
                            item.SubItems.Add("สาบสูญ")
                        Case "9"
                            item.SubItems.Add("ไม่จำหน่าย")
                        Case "" : item.SubItems.Add("ไม่บันทึก")
                    End Select
                Else
                    item.SubItems.Add("-")
                End If

                ' Later colours override earlier ones. Even rows get MintCream, any DISCHARGE
                ' other than "9" (including null) turns the row pink, and STATUS_AF "0" turns it
                ' orange.
                If (item.Index Mod 2 = 0) Then : item.BackColor = Color.MintCream : End If
                If dr.Item("DISCHARGE").ToString <> "9" Then
                    item.BackColor = Color.LightPink
                End If
                If dr.Item("STATUS_AF").ToString = "0" Then item.BackColor = Color.Orange
                ' When vImage is "0", the tile picture is a file in PicPer named by the decoded
                ' CID. Otherwise it is read from m_image_person by CID. Both paths fall back to
                ' the man/woman picture in PicPer.
                If vImage = "0" Then
                    'ภาพจาก Path
                    If System.IO.File.Exists(PicPer & _CID & ".jpg") = True Then
                        DrawPictureBox(PicPer & _CID & ".jpg", _PID, _NAME)
                    Else
                        If dr.Item("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", _PID, _NAME)
                        Else
                            DrawPictureBox(PicPer & "woman.png", _PID, _NAME)
                        End If
                    End If
                Else
                    Dim ds4 As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & MySqlHelper.EscapeString(_CID) & "'")
                    If ds4.Tables(0).Rows.Count > 0 Then 'Get ภาพจากฐานข้อมูล
                        Dim cImages As Image
                        Dim cHISDATA As Byte() = ds4.Tables(0).Rows(0).Item("IMG")
                        Dim cMS As New System.IO.MemoryStream(CType(cHISDATA, Byte()))
                        cImages = Image.FromStream(CType(cMS, System.IO.Stream))
                        ' DrawPictureBox2 takes an Image object rather than a path, because this
                        ' picture comes from database bytes.
                        DrawPictureBox2(cImages, _PID, _NAME)
                    Else
                        If dr.Item("SEX") = "1" Then
                            DrawPictureBox(PicPer & "man.png", _PID, _NAME)
                        Else
                            DrawPictureBox(PicPer & "woman.png", _PID, _NAME)
                        End If
                    End If
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' An exception stops the loop at that row, so ListView2 keeps only the rows added
            ' before it, and the message is shown.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSanitation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSanitation.Click
        Dim _frmHomeData As New frmHomeData
        _frmHomeData.ShowDialog()
        ' CheckData runs again after the modal dialog closes, so the form reflects anything
        ' changed in it.
        CheckData()
    End Sub

    Private Sub cmdAddHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddHome.Click
        TabControl1.Enabled = True
        ' These flags put the form in add mode: TmpAdd is set and tmpupdate is cleared before the
        ' fields are emptied.
        TmpAdd = True
        tmpupdate = False
        ClearData()
        CheckData()
        cmdSanitation.Enabled = True
        txtHOUSE_ID.Select()
        ' The resident-count tab title is reset to zero because the resident list is cleared for
        ' the new household.
        TabPage4.Text = "จำนวนคนในบ้าน (0)"
        ListView2.Items.Clear()
    End Sub

End Class
