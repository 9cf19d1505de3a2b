' Looks up one person by tmpCID, fills the form with their details and photo, and lists their
' vaccination records. SearchData is the entry point: it clears the controls and queries m_person.
' It also sets the shared fields pPID, hHID, tmpCID, tmpSex and the age fields. It then loads a
' picture, either from disk or through ShowImage, and calls ShowData. ShowData fills the list
' through DisplayData and updates the row count. ShowImage reads txtCID and tmpSex, so it has to
' run after SearchData has set both.
Imports System.Data
Imports System.Data.OleDb
Imports WebCam_Capture
Imports System.IO
Imports System.Drawing.Image
Imports Microsoft.Win32
Imports DPUruNet
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ZipForge2003
Imports MySql.Data.MySqlClient

Partial Public Class frmEPI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raw SEX code from m_person: "1", "2" or "" when null. ShowImage uses it to choose the
    ''' default picture.
    ''' </summary>
    Private tmpSex As String
    ''' <summary>
    ''' Month and day parts of the age, set alongside tmpAge only when the birth date is valid and
    ''' in the past.
    ''' </summary>
    Private tmpAgeM As String
    Private tmpAgeD As String

    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label


    Private Sub SearchData()
        Call ClearData()
        Call ClearDataVacine()
        Dim sPrefix As String = ""
        Dim objDS As DataSet

        ' tmpCID must be set before the call. Rows whose STATUS_AF is '8' are excluded, and only
        ' the first matching row is used.
        objDS = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")

        Dim d As String
        Dim Ageyear As Integer
        Dim Agemonth As Integer
        Dim Ageday As Integer
        Dim AgeStr As String
        ' With no matching row the form stays cleared and cmdAdd keeps its previous state.
        If objDS.Tables(0).Rows.Count > 0 Then

            With objDS.Tables(0).Rows(0)
                txtPID.Text = objDS.Tables(0).Rows(0)("PID").ToString
                pPID = txtPID.Text
                hHID = objDS.Tables(0).Rows(0)("HID").ToString

                If IsDBNull(.Item("HN")) = False Then
                    txtHN.Text = objDS.Tables(0).Rows(0)("HN").ToString
                Else
                    txtHN.Text = ""
                End If

                If IsDBNull(.Item("CID")) = False Then
                    txtCID.Text = ModEnCrypt.Decode(objDS.Tables(0).Rows(0)("CID")).ToString
                    tmpCID = txtCID.Text
                Else
                    txtCID.Text = ""
                End If

                If IsDBNull(.Item("PRENAME")) = False Then
                    sPrefix = objDS.Tables(0).Rows(0)("PRENAME").ToString
                    sPrefix = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(sPrefix)
                Else
                    sPrefix = Nothing
                End If

                If IsDBNull(.Item("NAME")) = False Then
                    txtName.Text = sPrefix & ModEnCrypt.Decode(objDS.Tables(0).Rows(0)("NAME")).ToString
                Else
                    txtName.Text = ""
                End If

                If IsDBNull(.Item("LNAME")) = False Then
                    txtLName.Text = ModEnCrypt.Decode(objDS.Tables(0).Rows(0)("LNAME")).ToString
                Else
                    txtLName.Text = ""
                End If

                If IsDBNull(.Item("SEX")) = False Then
                    tmpSex = objDS.Tables(0).Rows(0)("SEX").ToString
                    ' Codes other than "1" or "2" leave txtSex empty, as ClearData left it.
                    If tmpSex = "1" Then
                        txtSex.Text = "ชาย"
                    ElseIf tmpSex = "2" Then
                        txtSex.Text = "หญิง"
                    End If
                Else
                    txtSex.Text = ""
                    tmpSex = ""
                End If

                ' Both checks are evaluated because And does not short-circuit.
                If IsDBNull(.Item("BIRTH")) = False And .Item("BIRTH") <> "" Then
                    ' Adds 543 to the four-digit year and keeps the month and day. For example,
                    ' BIRTH "19900515" becomes 1990+543 = 2533 followed by "0515", giving
                    ' "25330515". This string is then parsed with the current culture.
                    d = CDbl(objDS.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & objDS.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                    Dim dcheck As Date = Date.ParseExact(d, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(dcheck.ToString("dd/MM/yyyy")) = True Then
                        txtBIRTH.Text = Date.ParseExact(d, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Dim dtBirth As Date = Date.ParseExact(d, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Ageyear = 0
                        Agemonth = 0
                        Ageday = 0
                        AgeStr = Nothing

                        ' Only a birth date before now gets an age; otherwise the age box shows
                        ' the invalid-date text.
                        If dtBirth < Date.Now Then
                            Dim span As TimeSpan = Date.Now - dtBirth
                            ' The elapsed ticks become a date counted from 0001-01-01, and one is
                            ' subtracted from each part. For example, a span of 400 days lands on
                            ' 0002-02-05, which gives 1 year, 1 month, 4 days. Months here follow
                            ' the calendar of year 1, not the person's real months.
                            Dim dtAge As New DateTime(span.Ticks)
                            Ageyear = dtAge.Year - 1
                            Agemonth = dtAge.Month - 1
                            Ageday = dtAge.Day - 1
                            txtAGE.Text = Ageyear.ToString & " ปี " & Agemonth.ToString & " เดือน " & Ageday.ToString & " วัน "
                            tmpAge = Ageyear.ToString
                            tmpAgeM = Agemonth.ToString
                            tmpAgeD = Ageday.ToString
                        Else
                            txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If


                Else
                    txtBIRTH.Text = Nothing

                End If

                ' When vImage is "0" the picture comes from files in PicPer, tried in this order:
                ' PID.png, PID.jpg, CID.png, then CID.jpg with spaces removed. If none exists,
                ' man.png or woman.png is chosen by SEX. Any other vImage value reads the picture
                ' from the database instead.
                If vImage = "0" Then
                    If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                    ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                    ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                    ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                    ElseIf objDS.Tables(0).Rows(0)("SEX") = "1" Then
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        Me.PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                Else
                    Call ShowImage()
                End If

                cmdAdd.Enabled = True
                Call ShowData()
                ' Joins the first 4 characters of MySQL_Sysdate with the next 10 into a
                ' yyyyMMddHHmmss string. That string is shown as dd/MM/yyyy, the default service
                ' date.
                txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                txtDATE_SERV.Select()
            End With

        End If
    End Sub

    Private Sub ShowImage()
        '-- Visit Picture
        Dim objDS As DataSet
        ' Looks up by the decoded CID shown in txtCID. The stored IMG bytes are turned into an
        ' image through a MemoryStream. If decoding fails, the exception is caught and the picture
        ' box keeps what it had.
        objDS = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If objDS.Tables(0).Rows.Count > 0 Then
            Try
                Dim img As Image
                Dim bytes As Byte()
                bytes = objDS.Tables(0).Rows(0)("IMG")
                Dim ms As MemoryStream = New MemoryStream(bytes)
                img = System.Drawing.Bitmap.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()

            Catch ex As Exception

            End Try
        Else
            ' With no stored image, the default picture is chosen from tmpSex. Any value other
            ' than "1" gets woman.png.
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets only the visible controls and the list. The tmp fields, pPID and hHID keep their
    ''' values until SearchData overwrites them.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        ListView1.Items.Clear()
        txtSex.Text = ""
        PictureBox1.Image = Nothing
    End Sub

    Private Sub ShowData()
        Dim rsP As DataSet
        ' Joins m_epi to m_person on PID to get BIRTH for each record. It skips records with
        ' STATUS_AF '8', sorts them by DATE_SERV, and returns an empty BOTTLE as '' when the value
        ' is null.
        rsP = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,LOT_NO,A.CODE_ID,DATE_SERV,SEQ,VACCINETYPE,LOT_NO,VACCINEPLACE,PROVIDER,BIRTH,A.D_UPDATE,A.STATUS_AF,IFNULL(BOTTLE,'') AS BOTTLE ", "m_epi A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(txtPID.Text) & "' AND A.STATUS_AF <> '8' ORDER BY DATE_SERV ")

        If rsP.Tables(0).Rows.Count > 0 Then
            Call DisplayData(rsP)
            ' The count uses "#,##0", so 1234 rows shows as "1,234". The report button is enabled
            ' only when at least one record exists.
            Label2.Text = "จำนวน " & rsP.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน " & "0" & " รายการ"

            cmdPrintReport2.Enabled = False
        End If
    End Sub

End Class
