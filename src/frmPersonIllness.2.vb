' Sets up a form for recording a visit's illness details: Load fills the admission-type,
' insurance-type and provider combos from lookup tables, then decides which person is being
' served. When a queue number (qSEQ) is set it loads from the queue; otherwise it takes qPid or
' asks the person search dialog, then calls ShearchPerson, CardSearch and SearchAppoint.
' ShearchPerson reads the m_person row and fills the name, age, residency label and photo. It then
' chains NCDSearch, SearchHI, a height prefill and the memo check. The steps share module-level
' fields such as tmpPID, tmpCID and tmpSex, so ShearchPerson must run before ShowImage and the
' later searches.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' F11 acts as a click on cmdRight, and Escape closes the ListView14 popup list if it is open.
    ''' </summary>
    Private Sub frmPersonIllness_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F11
                cmdRight_Click(cmdRight, New System.EventArgs())
            Case Keys.Escape
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                End If
        End Select

    End Sub

    Private Sub frmPersonIllness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label88.Text = ""

        Me.ListView14.Visible = False
        With Me.ListView14.Columns
            ' A single wide column, so each row of the popup list is one line of text.
            .Add("อาการสำคัญ", 690, HorizontalAlignment.Center)
        End With

        ListView14.View = View.Details
        ListView14.GridLines = True

        Me.lblINTYPE_NEW.Text = ""
        Me.lblINTYPE_OLD.Text = ""
        Me.lblMAIN.Text = ""
        Me.lblSUB.Text = ""
        Me.lblINSID.Text = ""
        Me.lblEXPIREDATE.Text = ""

        Dim ds As DataSet
        ' Each combo is bound only when its query returns rows and then starts on the first item.
        ' The display text joins code and description, so code "1" with description "X" shows "1 =
        ' X".
        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(TYPEIN_CODE),' = ',TYPEIN_DESC) AS TYPEIN_DESC,TYPEIN_CODE", _
                                      "l_typein", "ORDER BY TYPEIN_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEIN
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEIN_DESC"
                .ValueMember = "TYPEIN_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim ds_INSTYPE_NEW As DataSet
        ds_INSTYPE_NEW = Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", _
                                                  "l_instype_new", "")
        If ds_INSTYPE_NEW.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE_NEW
                .DataSource = ds_INSTYPE_NEW.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim dsProvider As DataSet

        ' Only providers with STATUS '1' are listed. IFNULL turns a missing prename into an empty
        ' string, because MySQL CONCAT returns NULL when any argument is NULL.
        dsProvider = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                              "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                              " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        tmpPID = qPid
        ' Opened from the menu with no person: the person search picks one and hands back its CID in pROWID.
        If tmpPID = "" And qSEQ = "" Then
            Dim fSearch As New frmSearchPerson
            fSearch.ShowDialog()
            If pROWID <> "" Then tmpPID = Lc_Business.SELECT_PID_CID(pROWID) : pROWID = ""
        End If
        ' The LAB button is enabled only when the form is opened from a queue entry.
        If qSEQ <> "" Then
            SearchQueue()
            cmdLAB.Enabled = True
        Else
            cmdLAB.Enabled = False
            ShearchPerson()
            CardSearch()
            ' A new entry is served today: the appointment search reads today's date (Buddhist-era yyyyMMdd).
            qDATESERV = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 8)
            SearchAppoint()
        End If
    End Sub

    Private Sub ShearchPerson()

        Dim DS As DataSet
        Dim tmp_prename As String = ""
        Dim tmp_Yos As Integer = 0

        ' Rows with STATUS_AF '8' are ignored. If no row matches, the fields keep their earlier
        ' values, but the searches after this block still run.
        DS = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & tmpPID & "' AND STATUS_AF <> '8' ")
        If DS.Tables(0).Rows.Count > 0 Then
            ' CID, NAME and LNAME are stored encoded and go through Decode before use.
            tmpCID = Decode(DS.Tables(0).Rows(0).Item("CID"))
            tmpPID = DS.Tables(0).Rows(0).Item("PID")
            tmpHN = DS.Tables(0).Rows(0).Item("HN")
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("PRENAME")) Then
                tmp_prename = DS.Tables(0).Rows(0).Item("PRENAME").ToString
                tmp_prename = Lc_Business.SELECT_NAME_PRENAME(tmp_prename)
                tmpTitle = tmp_prename
            Else
                tmp_prename = Nothing
                tmpTitle = ""
            End If
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("NAME")) Then
                ' The prename text is placed directly in front of the first name, with no
                ' separator.
                txtName.Text = tmp_prename & Decode(DS.Tables(0).Rows(0).Item("NAME")).ToString
                tmpFName = Decode(DS.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(DS.Tables(0).Rows(0).Item("LNAME")).ToString
                tmpLNmae = Decode(DS.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = DS.Tables(0).Rows(0).Item("SEX").ToString
            End If

            If Not IsDBNull(DS.Tables(0).Rows(0).Item("BIRTH")) AndAlso DS.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' BIRTH holds a Gregorian yyyyMMdd string, and adding 543 converts the year to
                ' Buddhist era: "19800115" gives 1980+543 = 2523, then 2523 & "0115" = "25230115".
                ' A value shorter than 8 characters makes Substring throw.
                tmpDOB = (CDbl(DS.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & DS.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim date3 As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(date3.ToString("dd/MM/yyyy")) = True Then
                    Dim myDate As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim Months As Integer = 0
                    Dim Days As Integer = 0
                    Dim year As String = Nothing

                    ' A birth date that is not in the past shows the invalid-birth-date message.
                    If (myDate < DateTime.Now) Then
                        Dim difference As New TimeSpan
                        Dim Asof As DateTime
                        ' The age is the elapsed ticks turned into a DateTime counted from
                        ' 0001-01-01, so Year-1, Month-1 and Day-1 give years, months and days.
                        ' For example, 400 days lands on 0002-02-05, which reads as 1 year 1 month
                        ' 4 days. Month lengths therefore follow the year-1 calendar, not the
                        ' person's actual months.
                        difference = DateTime.Now - myDate
                        Asof = New DateTime(difference.Ticks)
                        tmp_Yos = Asof.Year - 1
                        tmpAge = tmp_Yos
                        Months = Asof.Month - 1
                        Days = Asof.Day - 1
                        txtAGE.Text = tmp_Yos.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else


            End If

            If Not IsDBNull(DS.Tables(0).Rows(0).Item("TYPEAREA")) Then
                tmpTypeArea = DS.Tables(0).Rows(0).Item("TYPEAREA").ToString
                ' Only TYPEAREA codes 1 to 5 are kept. Code 4 shows the red out-of-area label and
                ' 1, 2, 3 and 5 show the green in-area label. Any other code clears tmpTypeArea
                ' and leaves Label44 unchanged.
                If DS.Tables(0).Rows(0).Item("TYPEAREA") = "1" _
                    Or DS.Tables(0).Rows(0).Item("TYPEAREA") = "2" _
                    Or DS.Tables(0).Rows(0).Item("TYPEAREA") = "3" _
                    Or DS.Tables(0).Rows(0).Item("TYPEAREA") = "4" _
                    Or DS.Tables(0).Rows(0).Item("TYPEAREA") = "5" Then
                    If tmpTypeArea = "4" Then
                        Label44.BackColor = Color.Crimson
                        Label44.Text = "บุคคลนอกเขตรับผิดชอบ"
                    Else
                        Label44.BackColor = Color.ForestGreen
                        Label44.Text = "บุคคลในเขตรับผิดชอบ"
                    End If
                Else
                    tmpTypeArea = ""
                End If
            Else
                tmpTypeArea = ""
            End If

            ' When vImage is "0", the photo is looked up on disk under PicPer by CID: first .png,
            ' then .jpg, then .jpg with spaces removed from the CID. If none exists, a placeholder
            ' is chosen by SEX ("1" gives man.png, anything else woman.png). Any other vImage
            ' value loads the photo from the database through ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & tmpCID & ".png") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & tmpCID & ".png")
                ElseIf File.Exists(PicPer & tmpCID & ".jpg") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & tmpCID & ".jpg")
                ElseIf File.Exists(PicPer & tmpCID & ".png") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & tmpCID & ".png")
                ElseIf File.Exists(PicPer & tmpCID.Replace(" ", "") & ".jpg") Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & tmpCID.Replace(" ", "") & ".jpg")
                Else
                    If DS.Tables(0).Rows(0).Item("SEX") = "1" Then
                        Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        Me.PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
        End If

        ' These run even when no person row was found, using whatever tmpPID holds.
        NCDSearch()
        SearchHI()

        ' tmp_Yos stays 0 when the birth date is missing or invalid, so the height prefill happens
        ' only for a computed age of 20 or more. It uses the HEIGHT from the newest non-deleted
        ' service record.
        If tmp_Yos >= 20 Then
            Dim ds2 As DataSet
            ds2 = Lc_Business.SELECT_TABLE("IFNULL(HEIGHT,'') AS HEIGHT", _
                                         "m_service", _
                                         "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' " & _
                                         "ORDER BY DATE_SERV DESC,TIME_SERV DESC LIMIT 1")
            If ds2.Tables(0).Rows.Count > 0 Then
                ' IFNULL in the query turns a NULL height into '', so this comparison never meets
                ' DBNull.
                If ds2.Tables(0).Rows(0).Item("HEIGHT") <> "" Then
                    Me.txtHEIGHT.Text = ds2.Tables(0).Rows(0).Item("HEIGHT")
                End If
            End If
        End If

        CheckMemmo()

        ' Switches the keyboard input language to Thai before focus moves to the chief-complaint
        ' box.
        Dim lang As New System.Globalization.CultureInfo("TH-TH")
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(lang)

        txtCHIEFCOMP.Select()

    End Sub

    ''' <summary>
    ''' Opens the memo dialog modally when n_parent_name has a non-empty MEMMO for this PID. Because
    ''' it is called near the end of ShearchPerson, the form's setup waits until the dialog closes.
    ''' </summary>
    Private Sub CheckMemmo()

        Dim ds As DataSet
        ds = Lc_Business.SELECT_TABLE("PID", _
                                      "n_parent_name", "WHERE PID = '" & tmpPID & "' AND IFNULL(MEMMO,'') <> ''" & _
                                      " ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim frm As New frmServiceMemo
            frm.ShowDialog()
        End If
    End Sub

    Private Sub ShowImage()

        ' The photo is read as a byte blob keyed by the decoded CID. Any decoding error is
        ' swallowed and the picture box keeps its previous image.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", _
                                                     " WHERE CID  = '" & tmpCID & "'" & "")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim img() As Byte = ds.Tables(0).Rows(0).Item("IMG")
                Dim ms As New MemoryStream(img)
                Dim personImage As Image = System.Drawing.Bitmap.FromStream(ms)
                Me.PictureBox1.Image = personImage
                ms.Close()
            Catch ex As Exception

            End Try
        Else
            ' If no blob row exists, the placeholder is picked from tmpSex. tmpSex keeps its
            ' earlier value when the person's SEX is NULL.
            If tmpSex = "1" Then
                Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                Me.PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub


End Class
