' Loads one person's identity record and one prenatal record into this edit form. SearchData
' clears the identity fields and reads the person row for tmpCID. It fills the text boxes, works
' out age from the stored birth date, and picks a photo either from image files or, through
' ShowImage, from the database. ShowData reads the prenatal row, converts its stored dates, sets
' the lab-result radio buttons and passes the stored error codes to LoadValidateResult for a
' tooltip. The methods share form-level fields: SearchData stores pPID, which ShowData uses as its
' first lookup key, and tmpSex, which ShowImage uses for its default picture.
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets text be placed inside the single-quoted literals the queries below build, with
    ''' MySqlHelper escaping the quotes and other special characters; Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    Private Sub SearchData()
        Call ClearData()
        Dim dsp As DataSet
        Dim Pnname As String = ""
        ' Only the first matching person row is read, and rows whose STATUS_AF is '8' are
        ' excluded.
        dsp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlValue(tmpCID) & "' AND STATUS_AF <> '8'")
        If dsp.Tables(0).Rows.Count > 0 Then
            Me.txtPID.Text = dsp.Tables(0).Rows(0)("PID").ToString
            ' ShowData later looks up the prenatal record by this PID together with sGRAVIDA.
            pPID = Me.txtPID.Text
            hHID = dsp.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(dsp.Tables(0).Rows(0)("HN")) Then
                Me.txtHN.Text = dsp.Tables(0).Rows(0)("HN").ToString
            Else
                Me.txtHN.Text = ""
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("CID")) Then
                ' tmpCID is replaced by the value passed through Decode, and the photo lookups
                ' below use txtCID rather than the raw column.
                Me.txtCID.Text = Decode(dsp.Tables(0).Rows(0)("CID")).ToString
                tmpCID = Me.txtCID.Text
            Else
                Me.txtCID.Text = ""
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("PRENAME")) Then
                Pnname = dsp.Tables(0).Rows(0)("PRENAME").ToString
                ' The prename code is turned into its text and put directly in front of the first
                ' name with no separator; a null prename leaves Nothing, which adds nothing to the
                ' name.
                Pnname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Pnname)
            Else
                Pnname = Nothing
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("NAME")) Then
                Me.txtName.Text = Pnname & Decode(dsp.Tables(0).Rows(0)("NAME")).ToString
            Else
                Me.txtName.Text = ""
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("LNAME")) Then
                Me.txtLName.Text = Decode(dsp.Tables(0).Rows(0)("LNAME")).ToString
            Else
                Me.txtLName.Text = ""
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("SEX")) Then
                ' tmpSex is kept for ShowImage; codes other than "1" or "2" leave txtSex as it
                ' was.
                tmpSex = dsp.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    Me.txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    Me.txtSex.Text = "หญิง"
                End If
            Else
                Me.txtSex.Text = ""
            End If
            If Not IsDBNull(dsp.Tables(0).Rows(0)("BIRTH")) And dsp.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' Moves the year forward by 543 before parsing. For example, BIRTH "19900315"
                ' gives "1990" + 543 = 2533 by numeric addition, then "2533" & "0315" =
                ' "25330315". That string is parsed as yyyyMMdd in the current culture's calendar.
                Dim strDateDb As String = CStr(dsp.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) + dsp.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim dBirth As Date = Date.ParseExact(strDateDb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                ' Birth text and age are filled only when CheckDate accepts the dd/MM/yyyy
                ' rendering; otherwise the age box shows the invalid-date message.
                If CheckDate(dBirth.ToString("dd/MM/yyyy")) = True Then
                    Me.txtBIRTH.Text = Date.ParseExact(strDateDb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    'หาอายุ
                    Dim sdate As Date = Date.ParseExact(strDateDb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim year As Integer = 0
                    Dim month As Integer = 0
                    Dim day As Integer = 0
                    Dim ageSTR As String = Nothing
                    If sdate < Date.Now Then
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, so subtracting one from its year, month and day gives whole
                        ' elapsed units. For example, 400 days gives 5 February of year 2, so 1
                        ' year, 1 month and 4 days. Month lengths come from that early calendar,
                        ' not from the birth period.
                        Dim ts As TimeSpan = DateTime.Now - sdate
                        Dim dt As New DateTime(ts.Ticks)
                        year = dt.Year - 1
                        month = dt.Month - 1
                        day = dt.Day - 1
                        Me.txtAGE.Text = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                        tmpAge = year.ToString
                        tmpAgeM = month.ToString
                        tmpAgeD = day.ToString
                    Else
                        Me.txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    Me.txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                Me.txtBIRTH.Text = Nothing
            End If
            ' When vImage is "0", photo files are tried in this order: PID.png, PID.jpg, CID.png,
            ' then CID with spaces removed .jpg. If none exists, a default picture is chosen by
            ' sex; any other vImage value reads the photo from the database.
            If vImage = "0" Then

                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    ' Here the raw SEX column is compared, not tmpSex.
                    If dsp.Tables(0).Rows(0)("SEX") = "1" Then
                        Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        Me.PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
        End If
    End Sub
    Private Sub ShowImage()
        ' Reads the stored image bytes for the CID currently shown in txtCID.
        Dim dsShowImage As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlValue(txtCID.Text) & "'")
        If dsShowImage.Tables(0).Rows.Count > 0 Then
            ' Any failure while decoding the bytes is ignored, so the picture box keeps whatever
            ' image it had before.
            Try
                Dim mybytes() As Byte = dsShowImage.Tables(0).Rows(0)("IMG")
                Dim mystream As New MemoryStream(mybytes)
                Dim myimage As Image = Image.FromStream(mystream)
                Me.PictureBox1.Image = myimage
                mystream.Close()
            Catch ex As Exception

            End Try
        Else
            ' With no stored image, every sex code other than "1" gets woman.png.
            If tmpSex = "1" Then
                Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                Me.PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets only the identity text boxes; txtSex and the picture are not touched.
    ''' </summary>
    Private Sub ClearData()
        Me.txtPID.Text = ""
        Me.txtHN.Text = ""
        Me.txtCID.Text = ""
        Me.txtName.Text = ""
        Me.txtLName.Text = ""
        Me.txtBIRTH.Text = ""
        Me.txtAGE.Text = ""
    End Sub
    Private Sub ShowData()
        Dim dsNew As DataSet
        ' The PID plus GRAVIDA key is used when both are set; ROWID is used only when one of them
        ' is empty.
        If pPID <> "" And sGRAVIDA <> "" Then
            dsNew = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_prenatal ", " WHERE PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "'")
        ElseIf pROWID <> "" Then
            dsNew = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_prenatal ", " WHERE ROWID = '" & SqlValue(pROWID) & "'")
        End If

        If dsNew.Tables(0).Rows.Count > 0 Then
            ' tmpUpdate is set to True only when an existing prenatal row was found.
            tmpUpdate = True
            txtGRAVIDA.Text = sGRAVIDA
            tmpPid = dsNew.Tables(0).Rows(0)("PID")
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("LMP")) Then
                If dsNew.Tables(0).Rows(0)("LMP") <> "" Then
                    ' Uses the same +543 year conversion as the birth date, shown as dd/MM/yyyy.
                    ' An empty LMP leaves the box unchanged.
                    Me.txtLMP.Text = Date.ParseExact(CStr(dsNew.Tables(0).Rows(0)("LMP").ToString.Substring(0, 4) + 543) + dsNew.Tables(0).Rows(0)("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("EDC")) Then
                If dsNew.Tables(0).Rows(0)("EDC") <> "" Then
                    Me.txtEDC.Text = Date.ParseExact(CStr(dsNew.Tables(0).Rows(0)("EDC").ToString.Substring(0, 4) + 543) + dsNew.Tables(0).Rows(0)("EDC").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            ' Result codes "1" to "4" and "9" each check their own radio button. Any other code is
            ' shown in the text box but checks none.
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("VDRL_RESULT")) Then
                txtVDRL_RESULT.Text = dsNew.Tables(0).Rows(0)("VDRL_RESULT")
                Dim strPost As String = txtVDRL_RESULT.Text
                If strPost = "1" Then
                    optVDRL_RESULT1.Checked = True
                ElseIf strPost = "2" Then
                    optVDRL_RESULT2.Checked = True
                ElseIf strPost = "3" Then
                    optVDRL_RESULT3.Checked = True
                ElseIf strPost = "4" Then
                    optVDRL_RESULT4.Checked = True
                ElseIf strPost = "9" Then
                    optVDRL_RESULT9.Checked = True
                End If
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("HB_RESULT")) Then
                txtHB_RESULT.Text = dsNew.Tables(0).Rows(0)("HB_RESULT")
                Dim strPost As String = txtHB_RESULT.Text
                If strPost = "1" Then
                    optHB_RESULT1.Checked = True
                ElseIf strPost = "2" Then
                    optHB_RESULT2.Checked = True
                ElseIf strPost = "3" Then
                    optHB_RESULT3.Checked = True
                ElseIf strPost = "4" Then
                    optHB_RESULT4.Checked = True
                ElseIf strPost = "9" Then
                    optHB_RESULT9.Checked = True
                End If
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("HIV_RESULT")) Then
                txtHIV_RESULT.Text = dsNew.Tables(0).Rows(0)("HIV_RESULT")
                Dim strPost As String = txtHIV_RESULT.Text
                If strPost = "1" Then
                    optHIV_RESULT1.Checked = True
                ElseIf strPost = "2" Then
                    optHIV_RESULT2.Checked = True
                ElseIf strPost = "3" Then
                    optHIV_RESULT3.Checked = True
                ElseIf strPost = "4" Then
                    optHIV_RESULT4.Checked = True
                ElseIf strPost = "9" Then
                    optHIV_RESULT9.Checked = True
                End If
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("DATE_HCT")) Then
                ' Unlike LMP and EDC, an empty DATE_HCT clears its box.
                If dsNew.Tables(0).Rows(0)("DATE_HCT") <> "" Then
                    Me.txtDATE_HCT.Text = Date.ParseExact(CStr(dsNew.Tables(0).Rows(0)("DATE_HCT").ToString.Substring(0, 4) + 543) + dsNew.Tables(0).Rows(0)("DATE_HCT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_HCT.Text = ""
                End If
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("HCT_RESULT")) Then
                txtHCT_RESULT.Text = dsNew.Tables(0).Rows(0)("HCT_RESULT")
            End If
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("THALASSEMIA")) Then
                txtTHALASSEMIA.Text = dsNew.Tables(0).Rows(0)("THALASSEMIA")
                Dim strPost As String = txtTHALASSEMIA.Text
                If strPost = "1" Then
                    optTHALASSEMIA1.Checked = True
                ElseIf strPost = "2" Then
                    optTHALASSEMIA2.Checked = True
                ElseIf strPost = "3" Then
                    optTHALASSEMIA3.Checked = True
                ElseIf strPost = "4" Then
                    optTHALASSEMIA4.Checked = True
                ElseIf strPost = "9" Then
                    optTHALASSEMIA9.Checked = True
                End If
            End If
            ' CODE_ID may hold several comma-separated codes. The label shows them as stored, and
            ' LoadValidateResult turns them into descriptions for its tooltip.
            If Not IsDBNull(dsNew.Tables(0).Rows(0)("CODE_ID")) Then
                '' get Code Error
                Me.lblErrorCode.Text = dsNew.Tables(0).Rows(0)("CODE_ID")
                '' get Error Desciption
                LoadValidateResult(lblErrorCode.Text)
            End If
        End If
        cmdEDCrefresh.Visible = False
        ' Underscores and slashes from the input mask are removed before testing, so "__/__/____"
        ' counts as empty. The refresh button is shown when LMP has any digits or EDC has none.
        If Me.txtLMP.Text.Replace("_", "").Replace("/", "") <> "" Or Me.txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            cmdEDCrefresh.Visible = True
        End If

        ' CheckLABOR runs whether or not a prenatal row was found.
        CheckLABOR()
    End Sub
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim ErrorDesc As String = ""
        Dim tmpError As String()
        Dim tmpError2 As String
        Dim ds As DataSet
        '#Error Code
        tmpErrorDesc2 = ""
        Try
            ' On an empty code list, Exit Sub skips the tooltip update, so the tooltip keeps its
            ' earlier text even though tmpErrorDesc2 has been reset.
            If strVal = "" Then
                Exit Sub
            Else
                ' Each code is looked up separately in l_configcheck, and the first description
                ' found for it is used.
                tmpError = strVal.Split(",")
                For Each tmpError2 In tmpError
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlValue(tmpError2) & "'")
                    If ds.Tables(0).Rows.Count > 0 Then
                        ErrorDesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                    End If
                    ' Descriptions are joined with commas in code order. For example, "E1,E2"
                    ' gives "desc1,desc2".
                    If tmpErrorDesc2 = "" Then
                        tmpErrorDesc2 = ErrorDesc
                    Else
                        tmpErrorDesc2 = tmpErrorDesc2 & "," & ErrorDesc
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ' The tooltip is also set after a caught exception, with whatever descriptions were
        ' gathered before the failure.
        Me.ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

End Class
