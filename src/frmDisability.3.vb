' Loads one person's record by national ID into this disability form and then lists that person's
' disability entries. SearchData queries m_person by tmpCID and fills the text boxes, decoding the
' ID and name fields. It converts the stored birth date to a Buddhist-era year, computes the age,
' and picks a photo from disk or the database. It sets the shared fields pPID, hHID, tmpCID,
' tmpSex and the tmpAge values that other form code reads. ShowDataPID then queries the disability
' rows for pPID.
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports WebCam_Capture

Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string for Nothing; otherwise doubles each backslash and each single quote,
    ''' so O'Brien becomes O''Brien, before the value is placed inside quoted SQL text.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SearchData()
        ' Clearing first means the text boxes, error label and photo end up blank if no matching
        ' person row is found.
        ClearData()
        Dim mData As DataSet
        Dim TmpYear As String
        Dim mAge_Y As Integer
        Dim mAge_M As Integer
        Dim mAge_D As Integer
        Dim mPRENAME As String = ""
        Dim mDx As String

        ' Rows with STATUS_AF '8' are excluded; only the first returned row is used below.
        mData = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSqlValue(tmpCID) & "' AND STATUS_AF <> '8' ")

        If mData.Tables(0).Rows.Count > 0 Then
            txtPID.Text = mData.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            hHID = mData.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(mData.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = mData.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(mData.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = Decode(mData.Tables(0).Rows(0).Item("CID")).ToString
                ' tmpCID is replaced with the decoded ID, so later lookups such as ShowImage's use
                ' the displayed value.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(mData.Tables(0).Rows(0).Item("PRENAME")) Then
                mPRENAME = mData.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The title looked up from the prename code is prefixed to the first name with no
                ' separator.
                mPRENAME = Lc_Business.SELECT_NAME_PRENAME(mPRENAME)
            Else
                mPRENAME = Nothing
            End If

            If Not IsDBNull(mData.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = mPRENAME & Decode(mData.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(mData.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(mData.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(mData.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = mData.Tables(0).Rows(0).Item("SEX").ToString
                ' Code 1 shows male and 2 shows female; any other code leaves txtSex as it was.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If

            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(mData.Tables(0).Rows(0).Item("BIRTH")) And mData.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH is stored as yyyyMMdd; 543 is added to the year and the month-day part is
                ' re-appended, so 19900515 becomes 25330515 before it is parsed with the current
                ' culture.
                TmpYear = (CType(mData.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4), Double) + 543) & mData.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

                If CheckDate(Date.ParseExact(TmpYear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = Date.ParseExact(TmpYear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim dobInThaiYear As Date = Date.ParseExact(TmpYear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                    Dim tsAge As TimeSpan
                    Dim dateOfBirth As DateTime

                    mAge_Y = 0
                    mAge_M = 0
                    mAge_D = 0
                    mDx = Nothing
                    If dobInThaiYear < Date.Now Then
                        tsAge = DateTime.Now - dobInThaiYear
                        ' The elapsed ticks are treated as a date counted from 1 January of year
                        ' 1, so subtracting 1 from each part gives whole years, months and days.
                        ' For 400 days this yields 2 February 5 of year 2, or 1 year, 1 month, 4
                        ' days.
                        dateOfBirth = New DateTime(tsAge.Ticks)
                        mAge_Y = dateOfBirth.Year - 1
                        mAge_M = dateOfBirth.Month - 1
                        mAge_D = dateOfBirth.Day - 1


                        txtAGE.Text = mAge_Y.ToString & " ปี " & mAge_M.ToString & " เดือน " & mAge_D.ToString & " วัน "
                        tmpAge = mAge_Y.ToString
                        tmpAgeM = mAge_M.ToString
                        tmpAgeD = mAge_D.ToString

                    Else
                        ' This message appears when the parsed birth date is not earlier than now;
                        ' the one below appears when CheckDate rejects it.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", photos come from the PicPer folder. The order tried is PID.png,
            ' PID.jpg, CID.png, then CID.jpg with spaces removed, then a default image chosen by
            ' sex. Any other setting reads the photo from the database.
            If vImage = "0" Then

                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                Else
                    If File.Exists(PicPer & txtPID.Text & ".jpg") Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                    Else
                        If File.Exists(PicPer & txtCID.Text & ".png") Then
                            PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                        Else
                            If File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                            Else
                                If mData.Tables(0).Rows(0).Item("SEX") = "1" Then
                                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                                Else
                                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                                End If

                            End If
                        End If
                    End If
                End If
            Else
                ShowImage()
            End If

            ' After a person loads, only adding a new disability entry is allowed until an
            ' existing entry is chosen.
            cmdAdd.Enabled = True
            cmdSave.Enabled = False
            cmdDel.Enabled = False

            ' The disability list is filled only when tmpShowData is False.
            If tmpShowData = False Then ShowDataPID()
        End If

        txtDISABID.Select()

    End Sub
    Private Sub ShowImage()
        Dim mData As DataSet
        Dim lcImage As System.Drawing.Image


        ' Looks up the stored photo by the decoded ID that SearchData placed in txtCID.
        mData = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSqlValue(txtCID.Text) & "'")
        If mData.Tables(0).Rows.Count > 0 Then
            Try
                Dim byteImg As Byte()
                Dim ms As MemoryStream
                byteImg = CType(mData.Tables(0).Rows(0).Item("IMG"), Byte())
                ms = New MemoryStream(byteImg)
                ' Any failure while reading or decoding the blob is swallowed, which leaves the
                ' picture box as it was before the call.
                lcImage = Drawing.Image.FromStream(ms)
                PictureBox1.Image = lcImage
                ms.Close()
            Catch ex As Exception

            End Try

        Else
            ' Without a stored photo, the default image follows tmpSex, which SearchData set
            ' earlier.
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    Private Sub ShowDataPID()
        Dim StrWhere As String
        Dim TmpYear As String
        Dim tsAge As TimeSpan
        Dim dateOfBirth As DateTime
        Dim mData As DataSet
        TmpYear = (CType(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4), Double) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        ' Joins each disability row to its person and home, then filters on pPID, skips STATUS_AF
        ' '8' rows and orders the newest detection date first.
        mData = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,A.D_UPDATE,IFNULL(A.CODE_ID,'') AS CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,IFNULL(CARE_GIVER,'') AS CARE_GIVER", "m_disability A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", "WHERE A.PID = '" & EscapeSqlValue(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_DETECT DESC,NAME,LNAME ")
        If mData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(mData)
            ' The count uses a thousands separator, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & mData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Resets the person fields and photo, but leaves txtSex and the disability list unchanged.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        lblErrorCode.Text = ""

        PictureBox1.Image = Nothing

    End Sub

End Class
