''' <summary>
''' Records and grades child growth measurements (weight, height, head circumference, development,
''' milk feeding, bottle use) for one person, listing their past rows from m_nutrition and saving a
''' new or edited row. Selecting a list row or opening with a service sequence fills the inputs and
''' runs CalAge and then NLEVEL1, NLEVEL2 and NLEVEL3, which grade the entered values against the
''' l_nutri_age and l_nutri_ht reference tables for an on-screen preview. Every input's key and
''' leave handlers call CheckData, which colours the fields and sets the save button. SaveData
''' writes the row, copies the measurements into m_service, and has NutriCalculate recompute the
''' stored grades in SQL for all of the person's rows. The form reads and writes shared values such
''' as pPID, sPID, sSEQ and vPROVIDER_ID_SEND that are set outside it.
''' </summary>
Public Class frmNutritionService

    ''' <summary>
    ''' Set by CheckData to show whether every input passed; only CheckData itself reads it, to
    ''' decide the save button state.
    ''' </summary>
    Private chkData As Boolean = False
    ''' <summary>
    ''' ROWID of the list row last clicked, taken from the hidden first column; SaveData's update
    ''' path uses it to find the row to change.
    ''' </summary>
    Private tmpROWID As String = ""
    ''' <summary>
    ''' Chooses SaveData's path: False inserts a new row, True updates the row in tmpROWID. A list
    ''' click sets it, and so does a successful pass through the insert path.
    ''' </summary>
    Private tmpUpdate As Boolean = False
    ''' <summary>
    ''' Stored DATE_SERV text (yyyyMMdd) of the clicked row, kept unconverted so the m_service
    ''' update can match on it.
    ''' </summary>
    Private tmpBDATE As String = ""
    ''' <summary>
    ''' Age in whole years and remaining months as text, filled by CalAge. CheckData, the assessment
    ''' buttons and the NLEVEL routines all convert them with CDbl or CInt, so CalAge must run
    ''' first.
    ''' </summary>
    Private tmpYear As String = ""
    Private tmpMonth As String = ""
    ''' <summary>
    ''' SEX value from m_person, prefixed to the reference-table codes built in the NLEVEL routines.
    ''' </summary>
    Private tmpSEX As String = ""
    Private Sub frmNutritionService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S saves only while the save button is enabled, so the shortcut follows the same
        ' validation state that CheckData sets on the button.
        If e.KeyCode = Keys.S And e.Control = True Then
            If cmdSAVE.Enabled = True Then
                Call SaveData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the list columns, fills the provider list, shows the person's history and, when a
    ''' service sequence is present, preloads the current measurements and grades them.
    ''' </summary>
    Private Sub frmNutritionService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdSAVE.Enabled = False
        Me.Text = Me.Text & " " & sName
        With ListView1
            ' The first two columns have width 0, so ROWID and the raw DATE_SERV are kept as
            ' subitems 0 and 1 without showing. DisplayData must add subitems in exactly this
            ' column order, and ListView1_Click reads SubItems(0) as the ROWID.
            .Columns.Add("ROWID", CInt(0) _
                     , HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", CInt(0) _
                         , HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", CInt(100) _
                         , HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", CInt(80), HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", CInt(80), HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบศีรษะ", CInt(80), HorizontalAlignment.Center)
            .Columns.Add("พัฒนาการ", CInt(100), HorizontalAlignment.Center)
            .Columns.Add("นม", CInt(100), HorizontalAlignment.Left)
            .Columns.Add("ขวดนม", CInt(100), HorizontalAlignment.Left)
            .Columns.Add("เกณฑ์น้ำหนัก", CInt(100), HorizontalAlignment.Center)
            .Columns.Add("เกณฑ์ส่วนสูง", CInt(100), HorizontalAlignment.Center)
            .Columns.Add("เกณฑ์น้ำหนัก/ส่วนสูง", CInt(120), HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", CInt(250), HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", CInt(250), HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' The provider falls back to vPROVIDER_ID when no provider has been set yet; that value
        ' then seeds both the combo and the text box.
        If sPROVIDER = "" Then sPROVIDER = vPROVIDER_ID
        ' Loads only providers whose STATUS is '1', showing code, prename and names. IFNULL keeps
        ' a provider without a matching prename in the list, because CONCAT would otherwise return
        ' NULL for the whole label.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                               "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER
        ' The history list loads before the preloaded values, so the list is filled even when sSEQ
        ' is empty and the save button stays disabled.
        Call Showdata()
        If sSEQ = "" Then
            cmdSAVE.Enabled = False
        Else
            ' lblBDATE must be filled before CalAge, which reads the service date back from this
            ' label as the end of the age span.
            lblBDATE.Text = sDATE_SERV
            txtWEIGHT.Text = sWEIGHT
            txtHEIGHT.Text = sHEIGHT
            txtHEADCIRCUM.Text = sHEADCIRCUM
            ' CalAge fills tmpYear, tmpMonth and tmpSEX, which the three NLEVEL routines need, so
            ' this call order must be kept.
            Call CalAge()
            Call NLEVEL1()
            Call NLEVEL2()
            Call NLEVEL3()
        End If
        ' These two labels are read as text by Button1_Click to decide whether to suggest the
        ' other assessment form.
        Label4.Text = ClsBusiness.Lc_Business.SELECT_BWEIGHT(pPID)
        Label8.Text = ClsBusiness.Lc_Business.SELECT_BASPHYXIA(pPID)
    End Sub
    ''' <summary>
    ''' Works out the age at the service date as whole years and months and records the person's
    ''' SEX. When BIRTH is null or empty, or the birth date is not before the service date, tmpYear
    ''' and tmpMonth keep whatever they held before, which at first is an empty string.
    ''' </summary>
    Private Sub CalAge()
        Dim tmpBirth As String = ""
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("BIRTH,SEX", _
                                                     " m_person ", _
                                                     " WHERE PID = '" & pPID & "'")
        If ds1.Tables(0).Rows.Count > 0 Then
            ' Both tests are evaluated because And does not short-circuit; the later conversions
            ' read BIRTH as yyyyMMdd text.
            If Not IsDBNull(ds1.Tables(0).Rows(0)("BIRTH")) And ds1.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' Adds 543 to the four-digit year before parsing with the current culture, the
                ' same conversion DisplayData uses. For example, BIRTH 20200101 becomes 25630101.
                tmpBirth = CStr(CDbl(ds1.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds1.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim tDate As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' CheckDate receives the parsed date as dd/MM/yyyy; the age is computed only when
                ' it returns True.
                If CheckDate(tDate.ToString("dd/MM/yyyy")) = True Then
                    Dim StartDate As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' The end of the span is whatever date text lblBDATE currently shows, read
                    ' back through CDate, so the label's format must stay parseable by the current
                    ' culture.
                    tDate = CDate(lblBDATE.Text)
                    Dim tEndDate As String = tDate.ToString("yyyyMMdd")
                    Dim EndDate As Date = Date.ParseExact(tEndDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim Age As TimeSpan
                    Dim CalAge As DateTime
                    Dim Ageyears As Integer = 0
                    Dim Agemonths As Integer = 0
                    Dim Agedays As Integer = 0
                    Dim pAge As String = Nothing
                    ' The age is computed only when the birth date is strictly earlier, so a
                    ' same-day visit leaves tmpYear and tmpMonth unchanged.
                    If StartDate < EndDate Then
                        Age = EndDate - StartDate
                        ' The span is turned into a date counted from 1 January of year 1, and
                        ' then one is subtracted from each part. Birth 1 Jan 2020 with service 15
                        ' Jul 2020 gives 196 days, which is 16 Jul of year 1, so the age is 0
                        ' years, 6 months and 15 days.
                        CalAge = New Date(Age.Ticks)
                        Ageyears = CalAge.Year - 1
                        Agemonths = CalAge.Month - 1
                        Agedays = CalAge.Day - 1
                        tmpYear = Ageyears.ToString
                        tmpMonth = Agemonths.ToString
                    End If
                End If
            End If
            ' SEX is read whether or not an age could be computed.
            tmpSEX = ds1.Tables(0).Rows(0)("SEX")
        End If
    End Sub
    ''' <summary>
    ''' Reloads every m_nutrition row of pPID with the newest first, and empties the list when the
    ''' person has none.
    ''' </summary>
    Private Sub Showdata()
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                                    " m_nutrition ", _
                                                    " WHERE PID = '" & pPID & "' ORDER BY DATE_SERV DESC")
        If ds1.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds1)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Turns each stored row into a list item, mapping the stored code columns to their Thai
    ''' labels. Any exception, including one from a malformed DATE_SERV, ends the loop and is shown
    ''' in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim pList() As String = Nothing
        Dim idx As Integer 'For the list items... 
        Dim rw As DataRow
        Dim lvitem As ListViewItem
        Dim pAge As String = ""
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For idx = 0 To ds.Tables(0).Rows.Count - 1
                rw = ds.Tables(0).Rows(idx)
                ' The ROWID becomes the item text, so it ends up as subitem 0, which the click
                ' handler reads.
                lvitem = ListView1.Items.Add(rw("ROWID"))
                If Not IsDBNull(rw("DATE_SERV")) Then
                    lvitem.SubItems.Add(rw("DATE_SERV"))
                    ' Keeps the raw stored date in the hidden column and shows a "d MMM yyyy" form
                    ' after adding 543 to the year. For example, 20200715 is parsed from 25630715
                    ' with the current culture.
                    lvitem.SubItems.Add(Date.ParseExact(CStr(CDbl(rw("DATE_SERV").ToString.Substring(0, 4)) + 543) & rw("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvitem.SubItems.Add("")
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(rw("WEIGHT")) Then
                    lvitem.SubItems.Add(rw("WEIGHT"))
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(rw("HEIGHT")) Then
                    lvitem.SubItems.Add(rw("HEIGHT"))
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(rw("HEADCIRCUM")) Then
                    lvitem.SubItems.Add(rw("HEADCIRCUM"))
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                End If
                ' For the coded columns a null value shows blank, while a value outside the known
                ' codes shows the not-recorded text. The measurement columns above show the
                ' not-recorded text for null instead.
                If Not IsDBNull(rw("CHILDDEVELOP")) Then
                    If rw("CHILDDEVELOP") = "1" Then
                        lvitem.SubItems.Add("ปกติ")
                    ElseIf rw("CHILDDEVELOP") = "2" Then
                        lvitem.SubItems.Add("สงสัยช้ากว่าปกติ")
                    ElseIf rw("CHILDDEVELOP") = "3" Then
                        lvitem.SubItems.Add("ช้ากว่าปกติ")
                    Else
                        lvitem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                ' FOOD uses codes 0 to 5; CheckData accepts the same six codes.
                If Not IsDBNull(rw("FOOD")) Then
                    If rw("FOOD") = "1" Then
                        lvitem.SubItems.Add("นมแม่อย่างเดียว")
                    ElseIf rw("FOOD") = "2" Then
                        lvitem.SubItems.Add("นมแม่และน้ำ")
                    ElseIf rw("FOOD") = "3" Then
                        lvitem.SubItems.Add("นมแม่และนมผสม")
                    ElseIf rw("FOOD") = "4" Then
                        lvitem.SubItems.Add("นมผสมอย่างเดียว")
                    ElseIf rw("FOOD") = "5" Then
                        lvitem.SubItems.Add("นมและอาหารอื่นๆ")
                    ElseIf rw("FOOD") = "0" Then
                        lvitem.SubItems.Add("เลิกดื่มนมแล้ว")
                    Else
                        lvitem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(rw("BOTTLE")) Then
                    If rw("BOTTLE") = "1" Then
                        lvitem.SubItems.Add("ใช้ขวดนม")
                    ElseIf rw("BOTTLE") = "2" Then
                        lvitem.SubItems.Add("ไม่ใช้ขวดนม")
                    Else
                        lvitem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                ' NLEVEL, NLEVEL_2 and NLEVEL_3 are the grades written by NutriCalculate; an
                ' unknown code shows blank here.
                If Not IsDBNull(rw("NLEVEL")) Then
                    If rw("NLEVEL") = "1" Then
                        lvitem.SubItems.Add("น้อยกว่าเกณฑ์")
                    ElseIf rw("NLEVEL") = "2" Then
                        lvitem.SubItems.Add("ค่อนข้างน้อย")
                    ElseIf rw("NLEVEL") = "3" Then
                        lvitem.SubItems.Add("ตามเกณฑ์")
                    ElseIf rw("NLEVEL") = "4" Then
                        lvitem.SubItems.Add("ค่อนข้างมาก")
                    ElseIf rw("NLEVEL") = "5" Then
                        lvitem.SubItems.Add("มากกว่าเกณฑ์")
                    Else
                        lvitem.SubItems.Add("")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(rw("NLEVEL_2")) Then
                    If rw("NLEVEL_2") = "1" Then
                        lvitem.SubItems.Add("เตี้ย")
                    ElseIf rw("NLEVEL_2") = "2" Then
                        lvitem.SubItems.Add("ค่อนข้างเตี้ย")
                    ElseIf rw("NLEVEL_2") = "3" Then
                        lvitem.SubItems.Add("สูงตามเกณฑ์")
                    ElseIf rw("NLEVEL_2") = "4" Then
                        lvitem.SubItems.Add("ค่อนข้างสูง")
                    ElseIf rw("NLEVEL_2") = "5" Then
                        lvitem.SubItems.Add("สูงว่าเกณฑ์")
                    Else
                        lvitem.SubItems.Add("")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(rw("NLEVEL_3")) Then
                    If rw("NLEVEL_3") = "1" Then
                        lvitem.SubItems.Add("ผอม")
                    ElseIf rw("NLEVEL_3") = "2" Then
                        lvitem.SubItems.Add("ค่อนข้างผอม")
                    ElseIf rw("NLEVEL_3") = "3" Then
                        lvitem.SubItems.Add("สมส่วน")
                    ElseIf rw("NLEVEL_3") = "4" Then
                        lvitem.SubItems.Add("ท้วม")
                    ElseIf rw("NLEVEL_3") = "5" Then
                        lvitem.SubItems.Add("เริ่มอ้วน")
                    ElseIf rw("NLEVEL_3") = "6" Then
                        lvitem.SubItems.Add("อ้วน")
                    ElseIf rw("NLEVEL_3") = "7" Then
                        lvitem.SubItems.Add("อ้วนอันตราย")
                    Else
                        lvitem.SubItems.Add("")
                    End If
                Else
                    lvitem.SubItems.Add("")
                End If
                ' Each row costs separate provider and hospital lookups, one query apiece per row.
                If Not IsDBNull(rw("PROVIDER")) Then
                    lvitem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rw("PROVIDER")))
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(rw("NUTRITIONPLACE")) Then
                    lvitem.SubItems.Add(rw("NUTRITIONPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(rw("NUTRITIONPLACE")))
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                End If
                ' Shades every even-indexed row to give alternating stripes.
                If lvitem.Index Mod 2 = 0 Then lvitem.BackColor = Color.MintCream
            Next idx
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates all inputs at once, paints invalid ones light pink and valid ones yellow, and
    ''' syncs the option buttons from the typed codes. The save button is touched only when sSEQ is
    ''' set. Because tmpYear and the numeric fields are converted with CDbl, an empty or non-numeric
    ''' value throws to the calling handler.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        ' Development is required for ages up to 4 whole years. Underscores are stripped before
        ' the emptiness test, so a field holding only underscore placeholders counts as empty.
        If CDbl(tmpYear) <= 4 Then
            If txtCHILDDEVELOP.Text.Replace("_", "") = "" Then
                chkData = False
                txtCHILDDEVELOP.BackColor = Color.LightPink
            Else
                txtCHILDDEVELOP.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtCHILDDEVELOP.Text
                    Case "1"
                        optCHILDDEVELOP1.Checked = True
                    Case "2"
                        optCHILDDEVELOP2.Checked = True
                    Case "3"
                        optCHILDDEVELOP3.Checked = True
                End Select
            End If
        End If
        ' Feeding is required only in the first six months: year 0 with month 0 to 5. Using the
        ' CalAge example above, 0 years 6 months is already outside this rule.
        If CDbl(tmpYear) = 0 And CDbl(tmpMonth) <= 5 Then
            If txtFOOD.Text.Replace("_", "") = "" Then
                chkData = False
                txtFOOD.BackColor = Color.LightPink
            Else
                txtFOOD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtFOOD.Text
                    Case "1"
                        optFOOD1.Checked = True
                    Case "2"
                        optFOOD2.Checked = True
                    Case "3"
                        optFOOD3.Checked = True
                    Case "4"
                        optFOOD4.Checked = True
                    Case "0"
                        optFOOD0.Checked = True
                    Case "5"
                        optFOOD5.Checked = True
                End Select
            End If
        End If
        ' These general code checks run after the age rules and set the colour again. A typed
        ' development value of "4" for a 2-year-old is first painted yellow above and then pink
        ' here, and it leaves chkData False.
        If txtCHILDDEVELOP.Text.Replace("_", "") <> "" Then
            If txtCHILDDEVELOP.Text <> "1" And txtCHILDDEVELOP.Text <> "2" And txtCHILDDEVELOP.Text <> "3" Then
                chkData = False
                txtCHILDDEVELOP.BackColor = Color.LightPink
            Else
                txtCHILDDEVELOP.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtCHILDDEVELOP.Text
                    Case "1"
                        optCHILDDEVELOP1.Checked = True
                    Case "2"
                        optCHILDDEVELOP2.Checked = True
                    Case "3"
                        optCHILDDEVELOP3.Checked = True
                End Select
            End If
        End If
        If txtBOTTLE.Text.Replace("_", "") <> "" Then
            If txtBOTTLE.Text <> "1" And txtBOTTLE.Text <> "2" Then
                chkData = False
                txtBOTTLE.BackColor = Color.LightPink
            Else
                txtBOTTLE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtBOTTLE.Text
                    Case "1"
                        optBOTTLE1.Checked = True
                    Case "2"
                        optBOTTLE2.Checked = True
                End Select
            End If
        End If
        If Me.txtFOOD.Text.Replace("_", "") <> "" Then
            If Me.txtFOOD.Text <> "1" And Me.txtFOOD.Text <> "2" And Me.txtFOOD.Text <> "3" And Me.txtFOOD.Text <> "4" And Me.txtFOOD.Text <> "0" And Me.txtFOOD.Text <> "5" Then
                chkData = False
                txtFOOD.BackColor = Color.LightPink
            Else
                txtFOOD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtFOOD.Text
                    Case "1"
                        optFOOD1.Checked = True
                    Case "2"
                        optFOOD2.Checked = True
                    Case "3"
                        optFOOD3.Checked = True
                    Case "4"
                        optFOOD4.Checked = True
                    Case "0"
                        optFOOD0.Checked = True
                    Case "5"
                        optFOOD5.Checked = True
                End Select
            End If
        End If
        ' Weight is rounded to one decimal before the test, so "0.04" becomes 0.0 and fails, while
        ' "0.05" rounds to 0.1 and passes.
        If CDbl(CDbl(txtWEIGHT.Text).ToString("##0.0")) <= 0 Then
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            txtWEIGHT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If CDbl(CDbl(txtHEIGHT.Text).ToString("##0.0")) <= 0 Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            txtHEIGHT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        ' The provider must be present and accepted by CheckPROVIDER. An empty provider fails too,
        ' and a valid one is painted the window colour rather than yellow.
        If Me.txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                Me.txtPROVIDER.BackColor = System.Drawing.SystemColors.Window
            Else
                chkData = False
                Me.txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            Me.txtPROVIDER.BackColor = Color.LightPink
        End If
        ' Without a service sequence the button keeps the state set elsewhere, for example
        ' disabled from Load or enabled by a list click.
        If sSEQ <> "" Then
            If chkData = False Then
                cmdSAVE.Enabled = False
            Else
                cmdSAVE.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter the weight is normalised and validated, then focus moves to height. On a bad number
    ''' the message appears and focus stays, so CheckData is skipped.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Normalises to one decimal, so "12.345" becomes "12.3" and "12" becomes
                    ' "12.0".
                    Me.txtWEIGHT.Text = CDbl(Me.txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                ' The outer Catch discards any exception from CheckData or the focus move, so a
                ' failure there goes unreported.
                Call CheckData()
                txtHEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the field repeats the Enter normalisation. A failure in CheckData is also caught
    ''' here and reported as a bad number.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            Me.txtWEIGHT.Text = CDbl(Me.txtWEIGHT.Text).ToString("##0.0")
            Call CheckData()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtWEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Height is kept in whole centimetres and must lie between 20 and 300. Zero passes these
    ''' checks but is then flagged by CheckData.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt rounds to the nearest whole number with ties to even, so "95.6" becomes
                    ' "96" and "96.5" becomes "96".
                    Me.txtHEIGHT.Text = CInt(Me.txtHEIGHT.Text).ToString("##0")
                    ' A range error exits before CheckData, so the save button keeps its previous
                    ' state until the next valid entry.
                    If CInt(Me.txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                    ' Both bounds are tested so that zero is let through to CheckData's
                    ' positive-value rule.
                    If CInt(Me.txtHEIGHT.Text) > 0 And CInt(Me.txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                Call CheckData()
                txtHEADCIRCUM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            Me.txtHEIGHT.Text = CInt(Me.txtHEIGHT.Text).ToString("##0")
            If CInt(Me.txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtHEIGHT.SelectAll()
                Exit Sub
            End If
            If CInt(Me.txtHEIGHT.Text) > 0 And CInt(Me.txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtHEIGHT.SelectAll()
                Exit Sub
            End If
            Call CheckData()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtHEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Head circumference is rounded to whole units with no range check. CheckData runs inside the
    ''' inner Try, so its exceptions are reported as a bad number.
    ''' </summary>
    Private Sub txtHEADCIRCUm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Me.txtHEADCIRCUM.Text = CInt(Me.txtHEADCIRCUM.Text).ToString("##0")
                    Call CheckData()
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try
                txtCHILDDEVELOP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHEADCIRCUm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEADCIRCUM.Leave
        Try
            Me.txtHEADCIRCUM.Text = CInt(Me.txtHEADCIRCUM.Text).ToString("##0")
            Call CheckData()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtHEADCIRCUM.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The development and feeding code boxes only validate and move focus; the codes themselves
    ''' are checked in CheckData.
    ''' </summary>
    Private Sub txtCHILDDEVELOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHILDDEVELOP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtFOOD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCHILDDEVELOP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHILDDEVELOP.Leave
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Clicking an option copies its code into the text box before CheckData runs, so CheckData's
    ''' Select Case sees a matching code.
    ''' </summary>
    Private Sub optCHILDDEVELOP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP1.Click
        If optCHILDDEVELOP1.Checked = True Then txtCHILDDEVELOP.Text = "1"
        Call CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optCHILDDEVELOP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP2.Click
        If optCHILDDEVELOP2.Checked = True Then txtCHILDDEVELOP.Text = "2"
        Call CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optCHILDDEVELOP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP3.Click
        If optCHILDDEVELOP3.Checked = True Then txtCHILDDEVELOP.Text = "3"
        Call CheckData()
        txtFOOD.Select()
    End Sub
    Private Sub txtFOOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFOOD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFOOD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFOOD.Leave
        Call CheckData()
    End Sub

    Private Sub optFOOD0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD0.Click
        If optFOOD0.Checked = True Then txtFOOD.Text = "0"
        Call CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD1.Click
        If optFOOD1.Checked = True Then txtFOOD.Text = "1"
        Call CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD2.Click
        If optFOOD2.Checked = True Then txtFOOD.Text = "2"
        Call CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD3.Click
        If optFOOD3.Checked = True Then txtFOOD.Text = "3"
        Call CheckData()
    End Sub

    Private Sub optFOOD4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD4.Click
        If optFOOD4.Checked = True Then txtFOOD.Text = "4"
        Call CheckData()
        txtBOTTLE.Select()
    End Sub

    Private Sub optFOOD5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOD5.Click
        If optFOOD5.Checked = True Then txtFOOD.Text = "5"
        Call CheckData()
        txtBOTTLE.Select()
    End Sub

    ''' <summary>
    ''' The bottle box validates only on leave; its option buttons set the code and move focus to
    ''' the provider.
    ''' </summary>
    Private Sub txtBOTTLE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBOTTLE.Leave
        Call CheckData()
    End Sub

    Private Sub optBOTTLE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBOTTLE1.Click
        If optBOTTLE1.Checked = True Then txtBOTTLE.Text = "1"
        Call CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optBOTTLE2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBOTTLE2.Click
        If optBOTTLE2.Checked = True Then txtBOTTLE.Text = "2"
        Call CheckData()
        txtPROVIDER.Select()
    End Sub
    ''' <summary>
    ''' Enter accepts the provider only when CheckPROVIDER approves it, keeping the combo in step
    ''' with the typed code. The inner Catch discards lookup or selection errors and still continues
    ''' to CheckData and the save button.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        Me.cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Call CheckData()
                cmdSAVE.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty provider skips the lookup but still reaches CheckData, which paints it pink and
    ''' clears chkData.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If Me.txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                Me.cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        Call CheckData()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user changes, so the code setting SelectedValue from
    ''' the text box does not loop back into this handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Writes the current inputs either as a new m_nutrition row or over the row in tmpROWID. It
    ''' also copies the measurements into m_service, then recomputes the grades and reloads the
    ''' list.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpSEQ As String, tmpDATE_SERV As String
        Dim tmpWEIGHT As String, tmpHEIGHT As String, tmpHEADCIRCUM As String, tmpCHILDDEVELOP As String, tmpFOOD As String
        Dim tmpBOTTLE As String, tmpPROVIDER As String
        Dim tmpD_UPDATE As String, ds As DataSet
        Dim arrWhere() As String, arrValue() As String
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' sPID must be set, and the duplicate check below filters on pPID while the insert writes
        ' sPID, so both must name the same person.
        If sPID = "" Then
            MessageBox.Show("กรุณากำหนดผู้รับบริการก่อน!!! (การเปิดหน้าจออื่นระหว่างบันทึกอาจทำให้เกิดความผิดพลาดได้!!!)", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' The displayed date carries a year shifted by 543; subtracting 543 again brings it
            ' back to the stored form. Display 15 Jul 2563 becomes 25630715, which is stored as
            ' 20200715.
            tmpDATE_SERV = CDate(lblBDATE.Text).ToString("yyyyMMdd")
            tmpDATE_SERV = CStr(CDbl(tmpDATE_SERV.ToString.Substring(0, 4)) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)
            tmpWEIGHT = txtWEIGHT.Text.Replace("_", "")
            tmpHEIGHT = txtHEIGHT.Text.Replace("_", "")
            tmpHEADCIRCUM = txtHEADCIRCUM.Text.Replace("_", "")
            tmpCHILDDEVELOP = txtCHILDDEVELOP.Text.Replace("_", "")
            tmpFOOD = txtFOOD.Text.Replace("_", "")
            tmpBOTTLE = txtBOTTLE.Text.Replace("_", "")
            tmpPROVIDER = Me.txtPROVIDER.Text.Replace("_", "")
            ' Takes the first four characters of the database time as a year, subtracts 543, and
            ' appends the next ten characters, so the returned text must be at least fourteen
            ' characters long.
            tmpD_UPDATE = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            If tmpUpdate = False Then
                ' A second row for the same person and service date is refused before inserting.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", _
                                           "m_nutrition", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & tmpDATE_SERV & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    Try
                        ' HOSPCODE and NUTRITIONPLACE both take vHcode, and STATUS_AF is written
                        ' as '2'. NutriCalculate skips only rows whose STATUS_AF is '8'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                              "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & tmpDATE_SERV & "','" & vHcode & "'" _
                                              & ",'" & tmpWEIGHT & "','" & tmpHEIGHT & "','" & tmpHEADCIRCUM & "','" & tmpCHILDDEVELOP & "'" _
                                              & ",'" & tmpFOOD & "','" & tmpBOTTLE & "','" & tmpPROVIDER & "','" & tmpD_UPDATE & "'" _
                                              & ",'" & vUSERID & "','2'")
                        ' The insert path matches m_service by sequence, while the update path
                        ' below matches by stored service date.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", _
                                              "WEIGHT = '" & tmpWEIGHT & "',HEIGHT = '" & tmpHEIGHT & "',HEADCIRCUM = '" & tmpHEADCIRCUM & "'", _
                                              "PID = '" & pPID & "' AND SEQ = '" & sSEQ & "'")
                    Catch ex As Exception

                    End Try
                    ' Set even when the insert threw, because the Catch is empty. Later saves on
                    ' this form then take the update path keyed by tmpROWID.
                    tmpUpdate = True
                End If
            Else
                Try
                    ' Only the update path shows a success message; failures on either path are
                    ' silent.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", _
                                           "WEIGHT = '" & tmpWEIGHT & "',HEIGHT = '" & tmpHEIGHT & "',HEADCIRCUM = '" & tmpHEADCIRCUM & "',FOOD = '" & tmpFOOD & "'" _
                                           & ", CHILDDEVELOP = '" & tmpCHILDDEVELOP & "',BOTTLE = '" & tmpBOTTLE & "',PROVIDER = '" & tmpPROVIDER & "',D_UPDATE = '" & tmpD_UPDATE & "'" _
                                           & ", STATUS_AF = '2' ", "ROWID = '" & tmpROWID & "'")
                    ' tmpBDATE comes from the clicked row, so this update relies on a list click
                    ' having filled it.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", _
                                           "WEIGHT = '" & tmpWEIGHT & "',HEIGHT = '" & tmpHEIGHT & "',HEADCIRCUM = '" & tmpHEADCIRCUM & "'", _
                                           "PID = '" & pPID & "' AND DATE_SERV = '" & tmpBDATE & "'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception

                End Try
            End If
            ' The grades are recomputed after writing so the new or edited row gets its NLEVEL
            ' values before Showdata reloads the list.
            Call NutriCalculate()
            Call Showdata()
        End If
    End Sub
    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        ' NutriCalculate runs before and again inside SaveData. The second run is the one that
        ' grades the row just written; Ctrl+S reaches only that second run.
        Call NutriCalculate()
        Call SaveData()
    End Sub

    ''' <summary>
    ''' Loads the clicked record into the inputs for editing and switches saving to update mode.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim j As Integer
        Dim lvi As ListViewItem
        ' The loop keeps the last selected ROWID. With nothing selected, tmpROWID keeps its
        ' previous value and that row is reloaded.
        For j = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems.Item(j)
            tmpROWID = lvi.SubItems(0).Text
        Next j
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("* ", _
                                               "m_nutrition", " WHERE ROWID = '" & tmpROWID & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpBDATE = ds.Tables(0).Rows(0)("DATE_SERV")
            ' Shows the stored date with 543 added to the year, in the same form DisplayData uses,
            ' so SaveData can subtract it again.
            lblBDATE.Text = Date.ParseExact(CStr(CDbl(tmpBDATE.Substring(0, 4)) + 543) & tmpBDATE.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            ' Weight and height are assigned without a null check; the other code columns go
            ' through ToString first.
            txtWEIGHT.Text = ds.Tables(0).Rows(0)("WEIGHT")
            txtHEIGHT.Text = ds.Tables(0).Rows(0)("HEIGHT")
            txtHEADCIRCUM.Text = ds.Tables(0).Rows(0)("HEADCIRCUM").ToString.Replace("_", "")
            txtCHILDDEVELOP.Text = ds.Tables(0).Rows(0)("CHILDDEVELOP").ToString.Replace("_", "")
            txtFOOD.Text = ds.Tables(0).Rows(0)("FOOD").ToString.Replace("_", "")
            txtBOTTLE.Text = ds.Tables(0).Rows(0)("BOTTLE").ToString.Replace("_", "")
            ' A row without a provider leaves the previous provider in both the text box and the
            ' combo.
            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
            ' Same order as Load: the date label is set first, then CalAge, then the grade
            ' previews that depend on the age and sex.
            Call CalAge()
            Call NLEVEL1()
            Call NLEVEL2()
            Call NLEVEL3()
            Call CheckData()
            ' The save button is enabled after CheckData, overriding whatever validation state
            ' CheckData just set.
            tmpUpdate = True
            cmdSAVE.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens a growth assessment dialog after checking the provider and an age under 7 years. A low
    ''' birth weight or a recorded asphyxia leads to a prompt offering frmNutriDIAM.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf CDbl(tmpYear) >= 7 Then
            MessageBox.Show("อายุเกินไม่สามารถประเมินได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf CInt(Label4.Text.Replace("ไม่มีการบันทึก", CInt(2500))) < 2500 Or Label8.Text = "มี" Then
            If MessageBox.Show("เด็กอยู่ในกลุ่มเสี่ยง แนะนำให้ใช้การประเมินแบบ DAIM คุณต้องการประเมินแบบ DAIM หรือไม่ กด Yes หากต้องการ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                ' The provider is handed to the dialog through vPROVIDER_ID_SEND and cleared once
                ' the modal dialog closes.
                vPROVIDER_ID_SEND = txtPROVIDER.Text
                Dim nd As New frmNutriDIAM
                nd.ShowDialog()
                vPROVIDER_ID_SEND = ""
            Else
                vPROVIDER_ID_SEND = txtPROVIDER.Text
                Dim nd As New frmNutritionService2
                nd.ShowDialog()
                vPROVIDER_ID_SEND = ""
            End If
        Else
            vPROVIDER_ID_SEND = txtPROVIDER.Text
            Dim nd As New frmNutritionService2
            nd.ShowDialog()
            vPROVIDER_ID_SEND = ""
        End If
    End Sub

    ''' <summary>
    ''' Uses the same provider and age guards as Button1 but always opens frmNutriDIAM.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf CDbl(tmpYear) >= 7 Then
            MessageBox.Show("อายุเกินไม่สามารถประเมินได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            vPROVIDER_ID_SEND = txtPROVIDER.Text
            Dim nd As New frmNutriDIAM
            nd.ShowDialog()
            vPROVIDER_ID_SEND = ""
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the stored age in months, reference codes and the three grades in SQL for all of
    ''' pPID's rows except those whose STATUS_AF is '8'. Within each grade the updates run from
    ''' lowest to highest threshold, each overwriting the last, so a row ends at the highest level
    ''' whose condition it meets.
    ''' </summary>
    Private Sub NutriCalculate()
        ' period_diff counts calendar months between the year-month parts. DATE_SERV 20200715 and
        ' BIRTH 20200101 give 202007 and 202001, so AGEMONTH is 6. This can differ from CalAge
        ' near month ends: birth 31 Jan and service 1 Feb give 1 here but 0 months there.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", _
                                            " AGEMONTH = period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m'))", _
                                            " A.PID = '" & pPID & "' AND A.STATUS_AF <> '8' ")
        ' The codes are plain concatenations: SEX '1' with AGEMONTH 6 gives '16', and with HEIGHT
        ' 65 gives '165'. They must match CODE in l_nutri_age and l_nutri_ht, and this runs after
        ' AGEMONTH is set in the same pass.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", _
                                                " NU_CODE1 = CONCAT(SEX,AGEMONTH),NU_CODE2 = CONCAT(SEX,HEIGHT)", _
                                                " A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")

        ' First gives level 1 to every row that has a reference row; rows with no matching code
        ' keep their old NLEVEL.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL = '1' ", _
                                                 " A.STATUS_AF <> '8' AND A.PID = '" & pPID & "'  ")
        ' Adding zero makes MySQL compare the text columns as numbers, so "9.5" is compared as
        ' less than "10.0".
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL = '2' ", _
                                                 " (WEIGHT+0) >= (sd_2_wt+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL = '3' ", _
                                                 " (WEIGHT+0) >= (sd_15_wt+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL = '4' ", _
                                                 " (WEIGHT+0) > (sd15_wt+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ' Levels 4 and 5 need strictly greater weights, while levels 2 and 3 allow equality.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL = '5' ", _
                                                 " (WEIGHT+0) > (sd2_wt+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL_2 = '1' ", _
                                                 " A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL_2 = '2' ", _
                                                 " (HEIGHT+0) >= (sd_2_ht+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL_2 = '3' ", _
                                                 " (HEIGHT+0) >= (sd_15_ht+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL_2 = '4' ", _
                                                 " (HEIGHT+0) > (sd15_ht+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_age B ON(A.NU_CODE1 = B.CODE) ", _
                                                 " A.NLEVEL_2 = '5' ", _
                                                 " (HEIGHT+0) > (sd2_ht+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ' NLEVEL_3 grades weight against height through NU_CODE2 and runs through seven steps in
        ' place of five.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                                 " A.NLEVEL_3 = '1' ", _
                                                 " A.STATUS_AF <> '8' AND PID = '" & pPID & "'  ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                         " A.NLEVEL_3 = '2' ", _
                                         " (WEIGHT+0) >= (sd_2+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                         " A.NLEVEL_3 = '3' ", _
                                         " (WEIGHT+0) >= (sd_15+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                         " A.NLEVEL_3 = '4' ", _
                                         " (WEIGHT+0) > (sd15+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                         " A.NLEVEL_3 = '5' ", _
                                         " (WEIGHT+0) > (sd2+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                                 " A.NLEVEL_3 = '6' ", _
                                                 " (WEIGHT+0) > (sd3+0) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
        ' The top level applies when the weight exceeds twice the median value of the reference
        ' row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN l_nutri_ht B ON(A.NU_CODE2 = B.CODE) ", _
                                                 " A.NLEVEL_3 = '7' ", _
                                                 " (WEIGHT+0) > (median+median) AND A.STATUS_AF <> '8' AND A.PID = '" & pPID & "' ")
    End Sub
    ''' <summary>
    ''' Previews the weight-for-height grade in Label17 with one query per threshold, using the same
    ''' steps as NutriCalculate's NLEVEL_3. When no l_nutri_ht row matches the code, every query is
    ''' empty and the lowest category shows.
    ''' </summary>
    Private Sub NLEVEL3()
        Dim Rnd As Double = 0.0F
        Dim Rndstring As Integer = 0
        Dim pDate As String
        Dim alvl As String = ""
        Dim ds_nutri As DataSet
        'Calculate MOAGEMONTH & NLEVEL
        pDate = CInt(tmpYear * 12) + CInt(tmpMonth)
        Dim NUCODE1 As String = tmpSEX & pDate
        ' The height text is used exactly as typed, so it must already be the whole number the
        ' height handlers produce for the code to match the stored form.
        Dim NUCODE2 As String = tmpSEX & txtHEIGHT.Text
        alvl = "1"
        Dim pWeight As Double = txtWEIGHT.Text
        ' The weight is placed in the SQL text as a number, and each later query that matches
        ' overwrites alvl with a higher level.
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_ht", _
                                                        " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") >= (sd_2+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "2"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_ht", _
                                                        " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") >= (sd_15+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "3"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_ht", _
                                                        " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") > (sd15+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "4"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_ht", _
                                                        " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") > (sd2+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "5"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_ht", _
                                                        " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") > (sd3+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "6"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                      "l_nutri_ht", _
                                                      " WHERE CODE = '" & NUCODE2 & "' AND (" & pWeight & ") > (median+median) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "7"
        End If
        ' Any level other than 1 to 6, that is 7, falls to the last branch.
        Select Case alvl
            Case "1" : Label17.Text = "ผอม" : Label17.ForeColor = Color.Crimson
            Case "2" : Label17.Text = "ค่อนข้างผอม" : Label17.ForeColor = Color.Crimson
            Case "3" : Label17.Text = "สมส่วน" : Label17.ForeColor = Color.Blue
            Case "4" : Label17.Text = "ท้วม" : Label17.ForeColor = Color.Crimson
            Case "5" : Label17.Text = "ค่อนข้างอ้วน" : Label17.ForeColor = Color.Crimson
            Case "6" : Label17.Text = "อ้วน" : Label17.ForeColor = Color.Crimson
            Case Else : Label17.Text = "อ้วนอันตราย" : Label17.ForeColor = Color.Crimson
        End Select
    End Sub
    ''' <summary>
    ''' Previews the height-for-age grade in Label12 through five thresholds on l_nutri_age, like
    ''' NutriCalculate's NLEVEL_2. An unmatched code leaves the lowest category.
    ''' </summary>
    Private Sub NLEVEL2()
        Dim Rnd As Double = 0.0F
        Dim pDate As String
        Dim alvl As String = ""
        Dim ds_nutri As DataSet
        'Calculate MOAGEMONTH & NLEVEL
        Dim pHeight As Integer = txtHEIGHT.Text
        ' With SEX '2', tmpYear "1" and tmpMonth "2", the month count is 14 and the code is '214'.
        pDate = CInt(tmpYear * 12) + CInt(tmpMonth)
        Dim NUCODE1 As String = tmpSEX & pDate
        Dim NUCODE2 As String = tmpSEX & txtHEIGHT.Text
        alvl = "1"
        Dim pWeight As Integer = txtWEIGHT.Text
        ' Height is compared against height columns of the age-based row; the cascade order
        ' matches NutriCalculate.
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pHeight & ") >= (sd_2_ht+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "2"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pHeight & ") >= (sd_15_ht+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "3"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pHeight & ") > (sd15_ht+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "4"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pHeight & ") > (sd2_ht+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "5"
        End If
        ' Only codes 1 to 5 are possible here, so every case sets the label.
        Select Case alvl
            Case "1" : Label12.Text = "เตี้ย" : Label12.ForeColor = Color.Crimson
            Case "2" : Label12.Text = "ค่อนข้างเตี้ย" : Label12.ForeColor = Color.Crimson
            Case "3" : Label12.Text = "สูงตามเกณฑ์" : Label12.ForeColor = Color.Blue
            Case "4" : Label12.Text = "ค่อนข้างสูง" : Label12.ForeColor = Color.Crimson
            Case "5" : Label12.Text = "สูงว่าเกณฑ์" : Label12.ForeColor = Color.Crimson
        End Select
    End Sub
    ''' <summary>
    ''' Previews the weight-for-age grade in Label9 against l_nutri_age, following the same cascade
    ''' as NutriCalculate's NLEVEL. An unmatched code leaves the lowest category.
    ''' </summary>
    Private Sub NLEVEL1()
        Dim Rnd As Double = 0.0F
        Dim Rndstring As Integer = 0
        Dim pDate As String
        Dim alvl As String = ""
        Dim ds_nutri As DataSet
        'Calculate MOAGEMONTH & NLEVEL
        pDate = CInt(tmpYear * 12) + CInt(tmpMonth)
        Dim NUCODE1 As String = tmpSEX & pDate
        Dim NUCODE2 As String = tmpSEX & txtHEIGHT.Text
        alvl = "1"
        Dim pWeight As Double = txtWEIGHT.Text
        ' The weight keeps its decimal here, unlike NLEVEL2, so thresholds are compared against
        ' values such as 12.3.
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pWeight & ") >= (sd_2_wt+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "2"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pWeight & ") >= (sd_15_wt+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "3"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pWeight & ") > (sd15_wt+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "4"
        End If
        ds_nutri = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", _
                                                        "l_nutri_age", _
                                                        " WHERE CODE = '" & NUCODE1 & "' AND (" & pWeight & ") > (sd2_wt+0) ")
        If ds_nutri.Tables(0).Rows.Count > 0 Then
            alvl = "5"
        End If
        ' Red marks every category except the middle one, which is shown in blue.
        Select Case alvl
            Case "1" : Label9.Text = "น้อยกว่าเกณฑ์" : Label9.ForeColor = Color.Crimson
            Case "2" : Label9.Text = "ค่อนข้างน้อย" : Label9.ForeColor = Color.Crimson
            Case "3" : Label9.Text = "ตามเกณฑ์" : Label9.ForeColor = Color.Blue
            Case "4" : Label9.Text = "ค่อนข้างมาก" : Label9.ForeColor = Color.Crimson
            Case "5" : Label9.Text = "มากกว่าเกณฑ์" : Label9.ForeColor = Color.Crimson
        End Select
    End Sub
End Class
