''' <summary>
''' Shows and edits the death record of the person whose PID is held in the shared pPID value,
''' writing to the m_death, m_person, m_chronic and m_data_correct tables. On load, SearchPerson
''' fills the person panel and sets tmpSex and pPID. DeathSearch then reads any existing death row
''' and sets tmpUpdate, and the provider list is loaded last. Nearly every edit handler calls
''' CheckDeath, which recolours the fields and recomputes chkDataDeath from scratch; the save button
''' refuses a normal save while that flag is False. Values are passed to and from the search dialogs
''' through shared variables that are cleared after each use.
''' </summary>
Public Class frmDeathEdit
    ''' <summary>
    ''' Copy of the CID shown in txtCID, taken when SearchPerson finds a CID value.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw sex code from m_person ("1" or "2"). It is set in SearchPerson, so SearchPerson must run
    ''' before ShowImage's fallback and before CheckDeath's rule that a "1" person may only have
    ''' pregnancy code 4.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' tmpAge, tmpAgeM and tmpAgeD hold the year, month and day parts of the age that SearchPerson
    ''' computes, as strings.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the last CheckDeath run. It starts True and becomes False when any required field
    ''' fails: death date, CDEATH_A, CDEATH, PREGDEATH or PDEATH. cmdSaveDeath reads it without
    ''' re-running CheckDeath.
    ''' </summary>
    Dim chkDataDeath As Boolean = False
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the lblErrorCode tooltip. It
    ''' is reset at the start of each call.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' True when a death row already exists for this PID, which makes saving use UPDATE instead of
    ''' INSERT. DeathSearch sets it, and a successful insert sets it to True so the next save on the
    ''' same form updates.
    ''' </summary>
    Dim tmpUpdate As Boolean = False

    ''' <summary>
    ''' The order matters: SearchPerson sets pPID, tmpSex and txtSex, which DeathSearch then uses.
    ''' The hospital fields start disabled, and DeathSearch enables them only if a death row exists.
    ''' </summary>
    Private Sub frmDeathEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblErrorCode.Text = ""
        txtHOSPDEATH.Enabled = False
        cmdHospDeath.Enabled = False
        Call SearchPerson()
        Call DeathSearch()
        'txtPROVIDER
        Dim dsPROVIDER As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        With cboPROVIDER
            If dsPROVIDER.Tables(0).Rows.Count > 0 Then
                .DataSource = dsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End If
        End With
        ' This runs after DeathSearch, so a non-empty vPROVIDER_ID replaces the PROVIDER that
        ' DeathSearch loaded from the stored death row.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If
    End Sub
    ''' <summary>
    ''' Reads the single m_person row for pPID and fills the identity fields, the birth date, the
    ''' computed age and the photo. If no row matches, nothing on the form is touched and the shared
    ''' values keep their old contents.
    ''' </summary>
    Private Sub SearchPerson()
        Dim dsPerson As DataSet
        Dim strPrename As String = ""
        Dim strShowDate As String
        Dim dateBday As DateTime
        ' Rows with STATUS_AF '8' are skipped here and in DeathSearch. The cancel path in
        ' cmdSaveDeath writes that same value.
        dsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
        If dsPerson.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsPerson.Tables(0).Rows(0)("PID").ToString
            ' pPID is re-set from the row, and the person's HID is copied to the shared hHID for
            ' use by other code.
            pPID = txtPID.Text
            hHID = dsPerson.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = dsPerson.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("CID")) Then
                ' CID, NAME and LNAME are stored in a form that must pass through Decode before
                ' display. Only CID is also kept in tmpCID.
                txtCID.Text = (Decode(dsPerson.Tables(0).Rows(0)("CID"))).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("PRENAME")) Then
                strPrename = dsPerson.Tables(0).Rows(0)("PRENAME").ToString
                ' The prename code is turned into its text before being placed in front of NAME.
                ' When PRENAME is null, strPrename is Nothing, which VB's + concatenates as an
                ' empty string.
                strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strPrename)
            Else
                strPrename = Nothing
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = strPrename + (Decode(dsPerson.Tables(0).Rows(0)("NAME"))).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = (Decode(dsPerson.Tables(0).Rows(0)("LNAME"))).ToString
            Else
                txtLName.Text = ""
            End If
            ' Only codes "1" and "2" give a label. Any other non-null code leaves txtSex as it
            ' was, while tmpSex still holds the raw code.
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsPerson.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("BIRTH")) And dsPerson.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is stored as yyyyMMdd. The first four characters plus 543 form the year
                ' and the last four stay as they are, so for example "19900415" becomes "25330415"
                ' before it is parsed with the current culture.
                strShowDate = (dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                dateBday = Date.ParseExact(strShowDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' Birth date and age are shown only when CheckDate accepts the dd/MM/yyyy form of
                ' the parsed date. Otherwise the age box gets the invalid-date text and txtBIRTH
                ' keeps its earlier value.
                If CheckDate(dateBday.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(strShowDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim myDate As Date = Date.ParseExact(strShowDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim dd As Integer = 0
                    Dim mm As Integer = 0
                    Dim yy As Integer = 0
                    Dim strAge As String = Nothing
                    If myDate < Date.Now Then
                        ' The age comes from turning the elapsed span into a DateTime counted from
                        ' 1 January of year 1 and subtracting 1 from each part. Note that dd
                        ' carries years and yy carries days. For example, 400 days gives
                        ' 0002-02-05, shown as 1 year, 1 month, 4 days.
                        Dim d1 As TimeSpan = Date.Now - myDate
                        Dim d2 As Date = New Date(d1.Ticks)
                        dd = d2.Year - 1
                        mm = d2.Month - 1
                        yy = d2.Day - 1
                        txtAGE.Text = dd.ToString + " ปี " + mm.ToString + " เดือน " + yy.ToString + " วัน "
                        tmpAge = dd.ToString
                        tmpAgeM = mm.ToString
                        tmpAgeD = yy.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", photos are read from files under PicPer in this order: PID.png,
            ' PID.jpg, CID.png, then CID.jpg. If none exists, the sex-based default image is used.
            ' Any other vImage value loads the photo from the database through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    ' Only SEX "1" gets man.png. Every other value, including a null SEX, gets
                    ' woman.png.
                    If dsPerson.Tables(0).Rows(0)("SEX") = "1" Then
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
    ''' <summary>
    ''' Loads the photo blob from m_image_person by the CID shown in txtCID, so SearchPerson must
    ''' fill txtCID first. A row that cannot be read as an image is ignored, and the earlier picture
    ''' stays in place.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If dsData.Tables(0).Rows.Count > 0 Then
            Dim img As Image
            Dim b As Byte()
            Dim ms As System.IO.MemoryStream
            Try
                b = dsData.Tables(0).Rows(0)("IMG")
                ms = New System.IO.MemoryStream(b)
                img = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
            End Try
        Else
            ' With no stored image, tmpSex "1" gives man.png and any other value gives woman.png.
            If tmpSex = "1" Then
                Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                Me.PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the existing death row for pPID into the fields and validates it with CheckDeath. With
    ''' no row, the form is set up for a new record instead.
    ''' </summary>
    Private Sub DeathSearch()
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_death", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'")
        If dsData.Tables(0).Rows.Count > 0 Then
            ' A stored row means the hospital-of-death fields become usable and saving will update
            ' instead of insert.
            tmpUpdate = True
            txtHOSPDEATH.Enabled = True
            lblHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            ' When a hospital code is present, its name is looked up for lblHOSPDEATH.
            If Not IsDBNull(dsData.Tables(0).Rows(0)("HOSPDEATH")) Then
                txtHOSPDEATH.Text = dsData.Tables(0).Rows(0)("HOSPDEATH")
                lblHOSPDEATH.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSPDEATH.Text)
            Else
                txtHOSPDEATH.Text = ""
                lblHOSPDEATH.Text = ""
            End If
            ' DDEATH is stored as yyyyMMdd and shown as dd/MM/yyyy with 543 added to the year, the
            ' same shift that SearchPerson applies to BIRTH.
            If Not IsDBNull(dsData.Tables(0).Rows(0)("DDEATH")) And dsData.Tables(0).Rows(0)("DDEATH") <> "" Then
                Dim dateDDEATH As DateTime
                Dim daDDEATH As String = (dsData.Tables(0).Rows(0)("DDEATH").ToString.Substring(0, 4) + 543) & dsData.Tables(0).Rows(0)("DDEATH").ToString.Substring(4, 4)
                dateDDEATH = Date.ParseExact(daDDEATH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                txtDDEATH.Text = dateDDEATH.ToString("dd/MM/yyyy")
            Else
                txtDDEATH.Text = ""
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CDEATH_A")) Then
                txtCDEATH_A.Text = dsData.Tables(0).Rows(0)("CDEATH_A")
            Else
                txtCDEATH_A.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CDEATH_B")) Then
                txtCDEATH_B.Text = dsData.Tables(0).Rows(0)("CDEATH_B")
            Else
                txtCDEATH_B.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CDEATH_C")) Then
                txtCDEATH_C.Text = dsData.Tables(0).Rows(0)("CDEATH_C")
            Else
                txtCDEATH_C.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CDEATH_D")) Then
                txtCDEATH_D.Text = dsData.Tables(0).Rows(0)("CDEATH_D")
            Else
                txtCDEATH_D.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("ODISEASE")) Then
                txtODISEASE.Text = dsData.Tables(0).Rows(0)("ODISEASE")
            Else
                txtODISEASE.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CDEATH")) Then
                txtCDEATH.Text = dsData.Tables(0).Rows(0)("CDEATH")
            Else
                txtCDEATH.Text = Nothing
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("PREGDEATH")) Then
                txtPREGDEATH.Text = dsData.Tables(0).Rows(0)("PREGDEATH")
            Else
                txtPREGDEATH.Text = ""
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("PDEATH")) Then
                txtPDEATH.Text = dsData.Tables(0).Rows(0)("PDEATH")
            Else
                txtPDEATH.Text = ""
            End If

            'txtPROVIDER
            If Not IsDBNull(dsData.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = dsData.Tables(0).Rows(0)("PROVIDER")
            Else
                txtPROVIDER.Text = Nothing
            End If
            ' CODE_ID holds a comma-separated list of error codes. It is shown as is, and
            ' LoadValidateResult turns it into the tooltip text.
            If Not IsDBNull(dsData.Tables(0).Rows(0)("CODE_ID")) Then
                lblErrorCode.Text = dsData.Tables(0).Rows(0)("CODE_ID")
                Call LoadValidateResult(lblErrorCode.Text)
            Else
                lblErrorCode.Text = ""
            End If
            ' Runs the full validation so the loaded values are coloured and chkDataDeath reflects
            ' the stored record.
            CheckDeath()
        Else
            ' For a new record where txtSex is the male label, pregnancy code 4 is preselected.
            ' CheckDeath accepts no other code for tmpSex "1".
            GroupDeath.Enabled = True
            tmpUpdate = False
            ' ถ้าเป็นชายจะไม่สามารถตั้งครรภ์ได้
            If txtSex.Text = "ชาย" Then
                optPREGDEATH4.Checked = True
                txtPREGDEATH.Text = "4"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-validates every death field on each call. It sets background colours (pink for missing or
    ''' invalid, yellow or Window for accepted), fills the ICD-10 name labels and tooltips, syncs
    ''' the option buttons with the code boxes, and recomputes chkDataDeath. Because it reads only
    ''' the current field texts, it can be called any number of times and in any order.
    ''' </summary>
    Private Sub CheckDeath()
        chkDataDeath = True
        ' The label and the tooltip of each code always receive opposite flag values, so whichever
        ' language vICD10TH selects goes to the label and the other goes to the tooltip.
        Dim strICD10TH As String = "0"
        Dim strICD10EN As String = "0"
        If vICD10TH = "1" Then
            strICD10TH = "1"
            strICD10EN = "0"
        Else
            strICD10TH = "0"
            strICD10EN = "1"
        End If
        'txtDDEATH
        If Trim(txtDDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtDDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            If Not CheckDate(txtDDEATH.Text) Then
                txtDDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            Else
                txtDDEATH.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        'txtPDEATH
        If txtPDEATH.Text = "1" Then
            'txtHOSPDEATH
            If txtHOSPDEATH.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSPDEATH.Text) Then
                ' The hospital code is checked only when place of death is "1". A missing or
                ' unknown code turns the box pink but leaves chkDataDeath unchanged, so it does
                ' not block saving.
                txtHOSPDEATH.BackColor = Color.FromArgb(255, 255, 128)
                lblHOSPDEATH.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSPDEATH.Text)
                optPDEATH1.Checked = True
            Else
                txtHOSPDEATH.BackColor = Color.LightPink
            End If
        Else
            ' For any other place of death, the hospital box is shown as accepted whatever it
            ' contains.
            txtHOSPDEATH.BackColor = Color.FromArgb(255, 255, 128)
        End If

        'txtCDEATH_A
        If txtCDEATH_A.Text <> "" Then
            ' SELECT_NAME_ICD10 returns "xxx" for an unknown code. CDEATH_A is required: an empty
            ' or unknown code blocks saving. The lookup is repeated for the label and the tooltip.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_A, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10EN))
                txtCDEATH_A.BackColor = SystemColors.Window
            Else
                lblCDEATH_A.Text = "รหัสไม่ถูกต้อง"
                txtCDEATH_A.BackColor = Color.LightPink
                chkDataDeath = False
            End If
        Else
            txtCDEATH_A.BackColor = Color.LightPink
            chkDataDeath = False
        End If
        'txtCDEATH_B
        If txtCDEATH_B.Text <> "" Then
            ' CDEATH_B, CDEATH_C, CDEATH_D and ODISEASE are optional. An unknown code only changes
            ' the label text and neither colours the box nor clears chkDataDeath. An empty box
            ' leaves its label unchanged, and the KeyDown and Leave handlers clear it.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_B.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_B, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10EN))
            Else
                lblCDEATH_B.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH_C
        If txtCDEATH_C.Text <> "" Then
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_C.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_C, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10EN))
            Else
                lblCDEATH_C.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH_D
        If txtCDEATH_D.Text <> "" Then
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_D.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_D, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10EN))
            Else
                lblCDEATH_D.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'รหัสโรคหรือภาวะอื่นที่เป็นสาเหตุหนุน
        If txtODISEASE.Text <> "" Then
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10TH) <> "xxx" Then
                lblODISEASE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10TH)
                ToolTip1.SetToolTip(lblODISEASE, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10EN))
            Else
                lblODISEASE.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH
        If txtCDEATH.Text <> "" Then
            ' CDEATH is required like CDEATH_A: an empty or unknown code blocks saving.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10TH) <> "xxx" Then
                lblCDEATH.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10EN))
                txtCDEATH.BackColor = SystemColors.Window
            Else
                lblCDEATH.Text = "รหัสไม่ถูกต้อง"
                txtCDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            End If
        Else
            txtCDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        End If
        'txtPREGDEATH
        If txtPREGDEATH.Text <> "1" And txtPREGDEATH.Text <> "2" And txtPREGDEATH.Text <> "3" And txtPREGDEATH.Text <> "4" And txtPREGDEATH.Text <> "9" Then
            ' Only the codes 1, 2, 3, 4 and 9 are accepted for pregnancy status. Any other text,
            ' including empty, blocks saving and leaves the option buttons unchanged.
            txtPREGDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            If txtPREGDEATH.Text = "1" Then
                optPREGDEATH1.Checked = True
            ElseIf txtPREGDEATH.Text = "2" Then
                optPREGDEATH2.Checked = True
            ElseIf txtPREGDEATH.Text = "3" Then
                optPREGDEATH3.Checked = True
            ElseIf txtPREGDEATH.Text = "4" Then
                optPREGDEATH4.Checked = True
            ElseIf txtPREGDEATH.Text = "9" Then
                optPREGDEATH9.Checked = True
            End If
            ' For a person with sex code "1", any pregnancy code other than 4 is rejected even
            ' though it is in the allowed set.
            If tmpSex = "1" And Not txtPREGDEATH.Text = "4" Then
                txtPREGDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            Else
                txtPREGDEATH.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' Place of death must be "1" or "2". Each accepted value also checks the matching option
        ' button.
        If txtPDEATH.Text <> "1" And txtPDEATH.Text <> "2" Then
            txtPDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            If txtPDEATH.Text = "1" Then
                optPDEATH1.Checked = True
            ElseIf txtPDEATH.Text = "2" Then
                optPDEATH2.Checked = True
            End If
            txtPDEATH.BackColor = Color.FromArgb(255, 255, 128)
        End If
        'txtPROVIDER
        If txtPROVIDER.Text <> "" Then
            ' Pushes the provider code typed in txtPROVIDER into the combo. A code that is not in
            ' the bound list leaves the combo without a valid selection.
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list of error codes into a comma-separated list of their
    ''' l_configcheck descriptions and sets it as lblErrorCode's tooltip.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim dsResult As DataSet
        Dim strErrorDesc As String = ""
        Dim strErrorCode As String = ""
        tmpErrorDesc2 = ""
        Dim values As String()
        Try
            If strVal = "" Then
                Return
            End If
            values = strVal.Split(","c)
            For Each strErrorCode In values
                ' One query runs per code, so a list of n codes costs n lookups. Codes are not
                ' trimmed, so "E1, E2" looks up " E2" with its leading space.
                dsResult = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & strErrorCode & "'")
                If dsResult.Tables(0).Rows.Count > 0 Then
                    ' strErrorDesc is not reset for each code. A code with no matching row reuses
                    ' the previous description: for "E1,E9" where only E1 exists, the result is
                    ' "desc1,desc1".
                    strErrorDesc = dsResult.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = strErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 + "," + strErrorDesc
                End If
            Next
        Catch ex As Exception
        End Try
        ' Runs even after an exception, so the tooltip shows whatever descriptions were gathered
        ' before the failure.
        ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Pressing Enter validates a non-empty hospital code, clears the name label for an empty one,
    ''' and moves to the provider box either way.
    ''' </summary>
    Private Sub txtHOSPDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSPDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSPDEATH.Text.Replace("_", "") <> "" Then
                    CheckDeath()
                Else
                    lblHOSPDEATH.Text = ""
                End If
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Validates again when the hospital box loses focus, so a code typed without pressing Enter is
    ''' still checked.
    ''' </summary>
    Private Sub txtHOSPDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHOSPDEATH.Leave
        CheckDeath()
    End Sub
    ''' <summary>
    ''' frmHospSearch returns its choice through the shared vTmpHcode, which is cleared straight
    ''' away so a later dialog does not reuse it. If the value read here is empty, the hospital box
    ''' is blanked.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim objfrmHospSearch As New frmHospSearch
        objfrmHospSearch.ShowDialog()
        txtHOSPDEATH.Text = vTmpHcode
        vTmpHcode = ""
        CheckDeath()
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty date must first pass CheckDate and then CheckDateToday. A failure
    ''' shows a message, clears the box, marks it pink and moves to CDEATH_A without running
    ''' CheckDeath.
    ''' </summary>
    Private Sub txtDDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    ' CheckDate
                    If CheckDate(txtDDEATH.Text) <> True Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDDEATH.Clear()
                        txtDDEATH.BackColor = Color.LightPink
                        txtCDEATH_A.Select()
                        Exit Sub
                    End If
                    'CheckDateToday
                    Dim ds As Date
                    Dim dateSave As Date
                    Dim datesaveD1 As String

                    ' The displayed year is 543 higher than the stored one. For example, text read
                    ' as 15/03/2566 becomes 15/03/2023, then "20230315", which is the form
                    ' CheckDateToday compares.
                    ds = CDate(txtDDEATH.Text)
                    dateSave = ds.AddYears(-543)
                    datesaveD1 = dateSave.ToString("yyyyMMdd")
                    If CheckDateToday(datesaveD1) <> True Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDDEATH.Clear()
                        txtDDEATH.BackColor = Color.LightPink
                        txtCDEATH_A.Select()
                        Exit Sub
                    End If
                End If
                CheckDeath()
                txtCDEATH_A.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as the Enter path, but with no Try block here, so an exception from CDate is not
    ''' caught in this handler.
    ''' </summary>
    Private Sub txtDDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDEATH.Leave
        If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
            ' CheckDate
            If CheckDate(txtDDEATH.Text) <> True Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDEATH.Clear()
                txtDDEATH.BackColor = Color.LightPink
                txtCDEATH_A.Select()
                Exit Sub
            End If
            'CheckDateToday
            Dim ds As Date
            Dim dateSave As Date
            Dim datesaveD1 As String

            ds = CDate(txtDDEATH.Text)
            dateSave = ds.AddYears(-543)
            datesaveD1 = dateSave.ToString("yyyyMMdd")
            If CheckDateToday(datesaveD1) <> True Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDEATH.Clear()
                txtDDEATH.BackColor = Color.LightPink
                txtCDEATH_A.Select()
                Exit Sub
            End If
        End If
        CheckDeath()
    End Sub

    Private Sub cmdDDEATH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DateTimePicker7.Visible = True
    End Sub
    ''' <summary>
    ''' Enter copies the picker's date into txtDDEATH in dd/MM/yyyy and re-validates. The year
    ''' written depends on the calendar of the current culture.
    ''' </summary>
    Private Sub DateTimePicker7_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker7.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
                CheckDeath()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker copies its date again, moves to CDEATH_A and re-validates.
    ''' </summary>
    Private Sub DateTimePicker7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker7.LostFocus
        txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
        txtCDEATH_A.Select()
        CheckDeath()
    End Sub

    ''' <summary>
    ''' Keeps txtDDEATH in step with every picker change. This handler does not run validation; that
    ''' happens on KeyDown, LostFocus or a later CheckDeath.
    ''' </summary>
    Private Sub DateTimePicker7_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker7.ValueChanged
        txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Enter upper-cases the code before validating, so the ICD-10 lookup sees the upper-case form,
    ''' then moves focus along the chain CDEATH_A, CDEATH_B, CDEATH_C, CDEATH_D, ODISEASE, CDEATH,
    ''' PREGDEATH, PDEATH.
    ''' </summary>
    Private Sub txtCDEATH_A_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_A.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_A.Text = txtCDEATH_A.Text.ToUpper
                CheckDeath()
                txtCDEATH_B.Select()
                If txtCDEATH_A.Text = "" Then lblCDEATH_A.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Here CheckDeath runs before the text is upper-cased, so on leaving the box the lookup uses
    ''' the code as typed. The B, C and D boxes follow the same order, while ODISEASE and CDEATH
    ''' upper-case first.
    ''' </summary>
    Private Sub txtCDEATH_A_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_A.Leave
        CheckDeath()
        txtCDEATH_A.Text = txtCDEATH_A.Text.ToUpper
        If txtCDEATH_A.Text = "" Then lblCDEATH_A.Text = ""
    End Sub
    ''' <summary>
    ''' frmICD10Search returns its code through the shared dDiagCode. It is validated here and then
    ''' cleared so the next dialog starts empty. An empty return blanks the box.
    ''' </summary>
    Private Sub cmdCDEATH_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_A.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_A.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    Private Sub txtCDEATH_B_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_B.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_B.Text = txtCDEATH_B.Text.ToUpper
                CheckDeath()
                txtCDEATH_C.Select()
                If txtCDEATH_B.Text = "" Then lblCDEATH_B.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCDEATH_B_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_B.Leave
        CheckDeath()
        txtCDEATH_B.Text = txtCDEATH_B.Text.ToUpper
        If txtCDEATH_B.Text = "" Then lblCDEATH_B.Text = ""
    End Sub
    Private Sub cmdCDEATH_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_B.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_B.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    Private Sub txtCDEATH_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_C.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_C.Text = txtCDEATH_C.Text.ToUpper
                CheckDeath()
                txtCDEATH_D.Select()
                If txtCDEATH_C.Text = "" Then lblCDEATH_C.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCDEATH_C_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_C.Leave
        CheckDeath()
        txtCDEATH_C.Text = txtCDEATH_C.Text.ToUpper
        If txtCDEATH_C.Text = "" Then lblCDEATH_C.Text = ""
    End Sub
    Private Sub cmdCDEATH_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_C.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_C.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    Private Sub txtCDEATH_D_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_D.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_D.Text = txtCDEATH_D.Text.ToUpper
                CheckDeath()
                txtODISEASE.Select()
                If txtCDEATH_D.Text = "" Then lblCDEATH_D.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCDEATH_D_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_D.Leave
        CheckDeath()
        txtCDEATH_D.Text = txtCDEATH_D.Text.ToUpper
        If txtCDEATH_D.Text = "" Then lblCDEATH_D.Text = ""
    End Sub
    Private Sub cmdCDEATH_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_D.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_D.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    Private Sub txtODISEASE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtODISEASE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtODISEASE.Text = txtODISEASE.Text.ToUpper
                CheckDeath()
                txtCDEATH.Select()
                If txtODISEASE.Text = "" Then lblODISEASE.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The code is upper-cased before validation, unlike the Leave handlers of the A to D boxes.
    ''' </summary>
    Private Sub txtODISEASE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtODISEASE.Leave
        txtODISEASE.Text = txtODISEASE.Text.ToUpper
        CheckDeath()
        If txtODISEASE.Text = "" Then lblODISEASE.Text = ""
    End Sub
    Private Sub cmdODISEASE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdODISEASE.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtODISEASE.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    ''' <summary>
    ''' Enter on the underlying-cause box moves focus to the pregnancy-status box.
    ''' </summary>
    Private Sub txtCDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH.Text = txtCDEATH.Text.ToUpper
                CheckDeath()
                txtPREGDEATH.Select()
                If txtCDEATH.Text = "" Then lblCDEATH.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH.Leave
        txtCDEATH.Text = txtCDEATH.Text.ToUpper
        CheckDeath()
        If txtCDEATH.Text = "" Then lblCDEATH.Text = ""
    End Sub
    Private Sub cmdCDEATH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub
    ''' <summary>
    ''' Pregnancy status is validated on Enter and focus moves to the place-of-death box.
    ''' </summary>
    Private Sub txtPREGDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPREGDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                txtPDEATH.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtPREGDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPREGDEATH.Leave
        CheckDeath()
    End Sub
    ''' <summary>
    ''' Place of death "1" opens the hospital fields and moves to them. Any other value, including
    ''' invalid input, disables them and jumps to the provider box.
    ''' </summary>
    Private Sub txtPDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                If txtPDEATH.Text = "1" Then
                    txtHOSPDEATH.Enabled = True
                    cmdHospDeath.Enabled = True
                    txtHOSPDEATH.Select()
                Else
                    txtHOSPDEATH.Enabled = False
                    cmdHospDeath.Enabled = False
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The same enabling and focus rule as on Enter is applied on leaving the box. Because this
    ''' handler moves focus itself, it decides where focus goes next.
    ''' </summary>
    Private Sub txtPDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPDEATH.Leave
        CheckDeath()
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
    End Sub
    ''' <summary>
    ''' Enter on the provider box validates and moves focus to the save button.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                cmdSaveDeath.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving the provider box also validates and moves focus to the save button.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        CheckDeath()
        cmdSaveDeath.Focus()
    End Sub
    ''' <summary>
    ''' Copies the chosen provider code from the combo into txtPROVIDER, which is the value saved.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' Each pregnancy option writes its code into txtPREGDEATH and then re-validates, so the text
    ''' box stays the single source that CheckDeath and the save read.
    ''' </summary>
    Private Sub optPREGDEATH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH1.Click
        If optPREGDEATH1.Checked = True Then
            txtPREGDEATH.Text = "1"
        End If
        CheckDeath()
    End Sub
    Private Sub optPREGDEATH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH2.Click
        If optPREGDEATH2.Checked = True Then
            txtPREGDEATH.Text = "2"
        End If
        CheckDeath()
    End Sub
    Private Sub optPREGDEATH3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH3.Click
        If optPREGDEATH3.Checked = True Then
            txtPREGDEATH.Text = "3"
        End If
        CheckDeath()
    End Sub
    Private Sub optPREGDEATH4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH4.Click
        If optPREGDEATH4.Checked = True Then
            txtPREGDEATH.Text = "4"
        End If
        CheckDeath()
    End Sub
    Private Sub optPREGDEATH9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH9.Click
        If optPREGDEATH9.Checked = True Then
            txtPREGDEATH.Text = "9"
        End If
        CheckDeath()
    End Sub
    ''' <summary>
    ''' The place-of-death options write their code, apply the same hospital-field enabling and
    ''' focus rule as txtPDEATH, and then re-validate.
    ''' </summary>
    Private Sub optPDEATH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPDEATH1.Click
        If optPDEATH1.Checked = True Then
            txtPDEATH.Text = "1"
        End If
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
        CheckDeath()
    End Sub
    Private Sub optPDEATH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPDEATH2.Click
        If optPDEATH2.Checked = True Then
            txtPDEATH.Text = "2"
        End If
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
        CheckDeath()
    End Sub

    ''' <summary>
    ''' Resets the death fields after a cancellation. txtHOSPDEATH's text, the provider, the person
    ''' panel, chkDataDeath and tmpUpdate are left as they are.
    ''' </summary>
    Private Sub ClearData()
        txtDDEATH.Text = ""
        txtCDEATH_A.Text = ""
        lblCDEATH_A.Text = ""
        txtCDEATH_B.Text = ""
        lblCDEATH_B.Text = ""
        txtCDEATH_C.Text = ""
        lblCDEATH_C.Text = ""
        txtCDEATH_D.Text = ""
        lblCDEATH_D.Text = ""

        txtODISEASE.Text = ""
        lblODISEASE.Text = ""

        txtCDEATH.Text = ""
        lblCDEATH.Text = ""
        optPDEATH1.Checked = False
        optPDEATH2.Checked = False
        optPREGDEATH1.Checked = False
        optPREGDEATH2.Checked = False
        optPREGDEATH3.Checked = False
        optPREGDEATH4.Checked = False
        optPREGDEATH9.Checked = False
        txtPREGDEATH.Text = ""
        lblHOSPDEATH.Text = ""
        txtPDEATH.Text = ""
    End Sub
    ''' <summary>
    ''' Either cancels the person's death record, when chkDelete is checked, or inserts or updates
    ''' it from the fields. The ICD-10 first-letter checks run first on both paths.
    ''' </summary>
    Private Sub cmdSaveDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDeath.Click
        Dim ICD10_A As String
        Dim ICD10_B As String
        Dim ICD10_C As String
        Dim ICD10_D As String
        Dim ICD10_E As String
        Dim strSTATUS_DATA As String
        Dim strPREGDEATH As String
        Dim strPDEATH As String
        Dim strPROVIDER As String
        Dim strHOSPDEATH As String
        Dim date1 As String
        Dim dateDDEATH As String
        Dim dateCDEATH As String
        Dim dateDIPCH As String
        Dim strQuery As String
        Dim ds As Date
        Dim dateSave As Date

        ' Builds the D_UPDATE stamp from the database clock string. The first four characters are
        ' read as a year and reduced by 543, and the next ten characters are appended unchanged.
        ' For example, a string starting "2566" gets year 2023. The string must be at least 14
        ' characters long.
        date1 = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Nothing is written until a person is loaded into txtPID.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'txtCDEATH_A
            If txtCDEATH_A.Text <> "" Then
                ' The main cause (CDEATH_A) may not start with R, V, W, X, Y, U, S or T. For
                ' example, "S72" is refused here, while "Z99" passes this box.
                If txtCDEATH_A.Text.Substring(0, 1) = "R" Or txtCDEATH_A.Text.Substring(0, 1) = "V" Or txtCDEATH_A.Text.Substring(0, 1) = "W" Or txtCDEATH_A.Text.Substring(0, 1) = "X" Or txtCDEATH_A.Text.Substring(0, 1) = "Y" Or txtCDEATH_A.Text.Substring(0, 1) = "U" Or txtCDEATH_A.Text.Substring(0, 1) = "S" Or txtCDEATH_A.Text.Substring(0, 1) = "T" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH_A.Select()
                    txtCDEATH_A.SelectAll()
                    Exit Sub
                End If
            End If

            'txtCDEATH_B
            If txtCDEATH_B.Text <> "" Then
                ' CDEATH_B, CDEATH_C, CDEATH_D and CDEATH may not start with U or Z. ODISEASE has
                ' no prefix rule.
                If txtCDEATH_B.Text.Substring(0, 1) = "U" Or txtCDEATH_B.Text.Substring(0, 1) = "Z" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH_B.Select()
                    txtCDEATH_B.SelectAll()
                    Exit Sub
                End If
            End If

            'txtCDEATH_C
            If txtCDEATH_C.Text <> "" Then
                If txtCDEATH_C.Text.Substring(0, 1) = "U" Or txtCDEATH_C.Text.Substring(0, 1) = "Z" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH_C.Select()
                    txtCDEATH_C.SelectAll()
                    Exit Sub
                End If
            End If

            'txtCDEATH_D
            If txtCDEATH_D.Text <> "" Then
                If txtCDEATH_D.Text.Substring(0, 1) = "U" Or txtCDEATH_D.Text.Substring(0, 1) = "Z" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH_D.Select()
                    txtCDEATH_D.SelectAll()
                    Exit Sub
                End If
            End If

            'txtCDEATH
            If txtCDEATH.Text <> "" Then
                If txtCDEATH.Text.Substring(0, 1) = "U" Or txtCDEATH.Text.Substring(0, 1) = "Z" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH.Select()
                    txtCDEATH.SelectAll()
                    Exit Sub
                End If
            End If

            ' Cancellation needs the 13-digit CID of the logged-in provider (vPROVIDER_ID) for the
            ' audit entry. Without it, a warning is shown and nothing is written; the button
            ' pressed on that warning is not used.
            If chkDelete.Checked Then
                Dim strProviderCID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                If strProviderCID = "" Then
                    MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                Else
                    If MessageBox.Show("ต้องการยกเลิกข้อมูลการตายของบุคคลรายนี้?" & vbCrLf & "ยืนยันการยกเลิกกด OK หากไม่ต้องการยกเลิก กด Cancel", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                        chkDelete.Checked = False
                        Exit Sub
                    End If
                    ' The death row is flagged with STATUS_AF '8', which hides it from this form's
                    ' searches. The person's DISCHARGE becomes '9' with an empty discharge date.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_death", " STATUS_AF = '8', D_UPDATE = '" & date1 & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " DISCHARGE = '9',DDISCHARGE = '', D_UPDATE = '" & date1 & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "'")
                    ' The audit entry is a JSON-shaped string that uses # in place of double
                    ' quotes. It is escaped with SqlText and stored in m_data_correct under table
                    ' name DEATH.
                    strQuery = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#EDITOR_CID#:#" & strProviderCID & "#}"
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','DEATH','" & SqlText(strQuery) & "','" & date1 & "','1'")
                    Call ClearData()
                End If
            Else
                'CheckDate "txtDDEATH"
                'txtCDEATH_A txtCDEATH_B txtCDEATH_C txtCDEATH_D txtODISEASE txtCDEATH txtPREGDEATH txtPDEATH
                If chkDataDeath = False Then
                    ' The save relies on chkDataDeath from the most recent CheckDeath run. The
                    ' edit handlers call it, so the flag reflects the fields as of the last
                    ' handler that ran.
                    MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    chkDataDeath = False
                    Exit Sub
                End If
                ' Mask underscores are removed and each value is escaped with SqlText before being
                ' placed in the SQL text. The ICD-10 codes are also upper-cased.
                strHOSPDEATH = SqlText(txtHOSPDEATH.Text.Replace("_", ""))
                ICD10_A = SqlText(txtCDEATH_A.Text.Replace("_", "").ToUpper)
                ICD10_B = SqlText(txtCDEATH_B.Text.Replace("_", "").ToUpper)
                ICD10_C = SqlText(txtCDEATH_C.Text.Replace("_", "").ToUpper)
                ICD10_D = SqlText(txtCDEATH_D.Text.Replace("_", "").ToUpper)
                ICD10_E = SqlText(txtODISEASE.Text.Replace("_", "").ToUpper)
                strSTATUS_DATA = SqlText(txtCDEATH.Text.Replace("_", "").ToUpper)
                strPREGDEATH = SqlText(txtPREGDEATH.Text.Replace("_", ""))
                strPDEATH = SqlText(txtPDEATH.Text.Replace("_", ""))
                strPROVIDER = SqlText(txtPROVIDER.Text)
                'txtDDEATH
                dateDDEATH = ""
                ' An empty masked date is saved as an empty string. Otherwise the displayed year
                ' is reduced by 543 and written as yyyyMMdd.
                If Trim(txtDDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
                    dateDDEATH = ""
                Else
                    ds = CDate(txtDDEATH.Text)
                    dateSave = ds.AddYears(-543)
                    dateDDEATH = dateSave.ToString("yyyyMMdd")
                End If

                'txtCDEATH
                dateCDEATH = ""
                ' This date is computed only when a CDEATH code is present, but its value comes
                ' from txtDDEATH. The person's DDISCHARGE therefore receives the death date, or an
                ' empty string when CDEATH is empty.
                If Trim(txtCDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
                    dateCDEATH = ""
                Else
                    dateSave = CDate(txtDDEATH.Text)
                    ds = dateSave.AddYears(-543)
                    dateCDEATH = ds.ToString("yyyyMMdd")
                End If
                'txtDDISCHARGE
                dateDIPCH = ""
                ' Deletes the m_death row whose ROWID matches the shared pROWID before the insert
                ' or update below runs.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_death", " WHERE ROWID = '" & pROWID & "'")
                ' A new record inserts m_death with STATUS_AF '2' and marks the person DISCHARGE
                ' '1' with the computed discharge date.
                If tmpUpdate <> True Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_death (HOSPCODE,PID,HOSPDEATH,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & strHOSPDEATH & "','" & dateDDEATH & "','" & ICD10_A & "','" & ICD10_B & "','" & ICD10_C & "','" & ICD10_D & "','" & ICD10_E & "','" & strSTATUS_DATA & "','" & strPREGDEATH & "','" & strPDEATH & "','" & strPROVIDER & "','" & date1 & "','" & vUSERID & "','2'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "DISCHARGE = '1',DDISCHARGE = '" & dateCDEATH & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & SqlText(txtPID.Text) & "'")
                    ' The chronic-disease rows are closed with TYPEDISCH '02' and DATE_DISCH
                    ' copied from the joined m_death row. This must follow the m_death write so
                    ' the join finds the new DDEATH.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", "TYPEDISCH = '02',DATE_DISCH = DDEATH,A.STATUS_AF  = '2' ", " A.PID = B.PID AND A.PID = '" & SqlText(txtPID.Text) & "' ")
                    ' Any later save on this form updates instead of inserting a second row.
                    tmpUpdate = True
                Else
                    ' An existing record is overwritten field by field, keyed on PID, and marked
                    ' STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_death", "HOSPDEATH = '" & strHOSPDEATH & "',DDEATH = '" & dateDDEATH & "',CDEATH_A = '" & ICD10_A & "',CDEATH_B = '" & ICD10_B & "',CDEATH_C = '" & ICD10_C & "',CDEATH_D = '" & ICD10_D & "',ODISEASE = '" & ICD10_E & "',CDEATH = '" & strSTATUS_DATA & "',PREGDEATH = '" & strPREGDEATH & "',PDEATH = '" & strPDEATH & "',PROVIDER = '" & strPROVIDER & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & SqlText(txtPID.Text) & "'")
                    ' pPID is used here and txtPID.Text in the insert path. SearchPerson sets both
                    ' to the same value.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "DISCHARGE = '1',DDISCHARGE = '" & dateCDEATH & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & pPID & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", "TYPEDISCH = '02',DATE_DISCH = DDEATH,A.STATUS_AF  = '2' ", " A.PID = B.PID AND A.PID = '" & SqlText(txtPID.Text) & "' ")
                End If
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Escapes text for a single-quoted SQL string literal: a backslash is doubled first, then each
    ''' single quote is doubled. For example, O'Neil\x becomes O''Neil\\x. Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Hands the CID to frmWebUCtrans through the shared vCID and clears it after the dialog
    ''' closes.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        vCID = txtCID.Text
        Dim objfrmWebUCtrans As New frmWebUCtrans
        objfrmWebUCtrans.ShowDialog()
        vCID = ""
        ' If the dialog returned a death date in dDDEATH, it is copied into txtDDEATH as returned,
        ' cleared, and focus moves to CDEATH_A. This handler does not validate that date.
        If dDDEATH <> "" Then
            txtDDEATH.Text = dDDEATH
            dDDEATH = ""
            txtCDEATH_A.Select()
        Else
            txtDDEATH.Select()
        End If
    End Sub
End Class
