''' <summary>
''' Windows form for viewing and editing one person's drug-allergy records. ShowData lists the rows
''' for ModVariable.pPID in ListView1, a click loads one row into the entry fields, and SaveData
''' inserts or updates it. Entry goes field by field: Enter and Leave handlers move focus and call
''' checkDrug, which colours each field and sets chkDataDrug, the flag SaveData requires. tmpROWID
''' is set by a list click and cleared by ClearDataDrug, and it decides between insert and update.
''' Drug codes come from a code lookup or from a name search shown in ListView8. After Load, a
''' one-shot timer probes a second database, and cmdOnline copies allergies recorded there by other
''' hospitals into this person's list.
''' </summary>
Public Class frmDrugAllergyEdit
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' Row key of the record loaded by ListView1Action. Empty means SaveData inserts a new row and
    ''' non-empty means it updates that row; ClearDataDrug resets it to empty after each save or
    ''' delete.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Result of the latest checkDrug run. SaveData refuses to write while it is False, and only
    ''' checkDrug sets it, so any path that changes a field has to call checkDrug before a save is
    ''' tried.
    ''' </summary>
    Dim chkDataDrug As Boolean = False
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()

    ''' <summary>
    ''' Escape only hides the drug search list opened from txtDNAME; the fields already copied from
    ''' the list are kept.
    ''' </summary>
    Private Sub frmDrugAllergyEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If Listview8.Visible = True Then
                    Listview8.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sets up both list views, fills the four lookup combos, preselects the logged-in provider,
    ''' defaults the record date to the server's current date, shows the person's allergies and then
    ''' arms Timer1 so the remote check runs later.
    ''' </summary>
    Private Sub frmDrugAllergyEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView8.Visible = False
        Dim ds3 As DataSet
        Dim ds4 As DataSet
        Dim ds5 As DataSet
        Dim ds6 As DataSet

        With ListView1
            ' Columns of width 0 are hidden but still hold values. ListView1Action reads the row
            ' key from the item text, so ROWID must stay the first column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 200, HorizontalAlignment.Left)
            .Columns.Add("ความรุนแรง", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ให้ข้อมูล", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ให้ข้อมูล", 250, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView8
            ' This column order must match the SubItems order built in DisplayDataRx, because
            ' Listview8Action reads the drug name from index 1 and the DIDSTD code from index 6.
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 350, HorizontalAlignment.Left)
            .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        ' ประเภทการวินิจฉัยการแพ้ยา 
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TYPEDX_CODE,' = ',TYPEDX_DESC) AS TYPEDX_DESC,TYPEDX_CODE", "l_typedx", " ORDER BY TYPEDX_CODE")
        If ds3.Tables(0).Rows.Count > 0 Then
            With cboTYPEDX
                .DataSource = ds3.Tables(0)
                .DisplayMember = "TYPEDX_DESC"
                .ValueMember = "TYPEDX_CODE"
                .SelectedIndex = 0
            End With
        End If

        'ความชุนแรง  
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(ALEVEL_CODE,' = ',ALEVEL_DESC) AS ALEVEL_DESC,ALEVEL_CODE", "l_alevel", " ORDER BY ALEVEL_CODE")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboALEVEL
                .DataSource = ds4.Tables(0)
                .DisplayMember = "ALEVEL_DESC"
                .ValueMember = "ALEVEL_CODE"
                .SelectedIndex = 0
            End With
        End If

        'ลักษณะอาการของการแพ้ยา  
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SYMPTOm_CODE,' = ',SYMPTOm_DESC) AS SYMPTOm_DESC,SYMPTOm_CODE", "l_symptom", " ORDER BY SYMPTOm_CODE+0")
        If ds5.Tables(0).Rows.Count > 0 Then
            With cboSYMPTOM
                .DataSource = ds5.Tables(0)
                .DisplayMember = "SYMPTOm_DESC"
                .ValueMember = "SYMPTOm_CODE"
                .SelectedIndex = 0
            End With
        End If

        'ผู้ให่บริการ
        ds6 = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds6.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds6.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
        ' A provider already set elsewhere in the program is placed both in txtPROVIDER, which
        ' SaveData writes, and in the combo.
        If ModVariable.vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = ModVariable.vPROVIDER_ID
            cboPROVIDER.SelectedValue = ModVariable.vPROVIDER_ID
        End If

        ' The two substrings rejoin the same 14 characters, so the server stamp is parsed whole as
        ' yyyyMMddHHmmss and cut down to dd/MM/yyyy. The year is kept as the server gives it, and
        ' SaveData takes 543 off it again before storing.
        txtDATERECORD.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Call ShowData()
        ' Enabling the timer instead of calling contest here means the remote connection is tried
        ' on the first tick, after this handler has returned.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs contest once, because the timer disables itself in the same tick. The Interval change
    ''' only matters if Timer1 is enabled again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads ListView1 for the current person. Rows with STATUS_AF '8' are the ones cmdDelDrug
    ''' marks, so they drop out here. Label2 shows how many rows the query returned.
    ''' </summary>
    Private Sub ShowData()

        ' The join to m_person supplies the name, birth and identifier columns that DisplayData
        ' reads. SqlText escapes the person key before it goes into the quoted literal.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(ModVariable.pPID) & "' AND  A.STATUS_AF <> '8' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds1)
            Label2.Text = "จำนวน " + (ds1.Tables(0).Rows.Count).ToString("#,##0") + " รายการ"
        Else
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Builds one ListView1 row per data row, in the column order set up in Load. Lc_Business
    ''' lookups turn the stored title, diagnosis type, severity and hospital codes into names. Any
    ''' exception stops the loop and shows its message, and the rows added before it stay in the
    ''' list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim FN() As String = Nothing
        Dim xItem1 As ListViewItem

        Dim Limit As Integer
        Dim dr As DataRow
        Dim Day As String = ""
        Dim tmpname As String = ""
        Dim strBirth As String
        Dim tmpDate As String = ""
        Dim CurrentDate As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate() '========================================================Start UpdateListView1 
            For Limit = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(Limit)
                If Not IsDBNull(dr("ROWID")) Then
                    xItem1 = ListView1.Items.Add(dr("ROWID"))
                Else
                    xItem1 = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("PID")) Then
                    xItem1.SubItems.Add(dr("PID"))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    xItem1.SubItems.Add(dr("HN"))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    ' CID, NAME and LNAME go through ModEnCrypt.Decode before they are shown; the
                    ' values in the DataRow are left as read.
                    xItem1.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                xItem1.SubItems.Add(tmpname & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))

                If IsDBNull(dr("BIRTH")) Then
                    xItem1.SubItems.Add("") 'วันเดือนปีเกิด
                Else
                    ' Adds 543 to the four-digit stored year and keeps the MMdd after it, so a
                    ' stored year of 2000 becomes a string that starts with 2543. ParseExact reads
                    ' it with CurrentCulture, and that culture's calendar decides how those year
                    ' digits map to a date.
                    strBirth = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim xDate2 As DateTime = Date.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Dim xYear As Integer = 0
                        Dim xMonth As Integer = 0
                        Dim xDay As Integer = 0
                        Dim strResult As String = Nothing
                        ' A birth date that is not before the current time gets the invalid-birth
                        ' text instead of an age.
                        If xDate2 < DateTime.Now Then
                            Dim b As TimeSpan = System.DateTime.Now - xDate2
                            ' The elapsed ticks become a date counted from the first day of year
                            ' 1, and 1 is taken off each part. For example, a 400-day span lands
                            ' on 5 February of year 2, which gives 1 year, 1 month and 4 days.
                            Dim a As New DateTime(b.Ticks)
                            xYear = a.Year - 1
                            xMonth = a.Month - 1
                            xDay = a.Day - 1
                            strResult = xYear.ToString & " ปี " & xMonth.ToString & " เดือน " & xDay.ToString & " วัน "
                        Else
                            strResult = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        xItem1.SubItems.Add(Date.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        xItem1.SubItems.Add(strResult) 'อายุ
                    Else
                        xItem1.SubItems.Add("")
                        xItem1.SubItems.Add("")
                    End If
                End If

                If dr("DNAME") <> "" Then
                    xItem1.SubItems.Add(dr("DNAME"))
                Else
                    xItem1.SubItems.Add("")
                End If

                ' Diagnosis type, severity and hospital are stored as codes and shown through
                ' lookups that return the description for each code.
                If dr("TYPEDX") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(dr("TYPEDX")))
                Else
                    xItem1.SubItems.Add("")
                End If
                If dr("ALEVEL") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(dr("ALEVEL")))
                Else
                    xItem1.SubItems.Add("")
                End If
                If dr("DATERECORD") <> "" Then
                    ' Same 543-year shift as the birth date. CheckDate then chooses between the
                    ' formatted date and the invalid-date text.
                    Dim strDate As String = CDbl(dr("DATERECORD").ToString.Substring(0, 4)) + 543 & dr("DATERECORD").ToString.Substring(4, 4)
                    Dim xDate As DateTime = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(xDate.ToString("dd/MM/yyyy")) = True Then
                        xItem1.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATERECORD").ToString.Substring(0, 4)) + 543 & dr("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        xItem1.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    xItem1.SubItems.Add("")
                End If


                If dr("INFORMHOSP") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("INFORMHOSP")))
                Else
                    xItem1.SubItems.Add("")
                End If
                ' D_UPDATE is a 14-digit stamp: the year is raised by 543 and MMddHHmmss follows.
                ' A stamp that fails to parse adds an empty cell, so one bad value does not stop
                ' the whole list.
                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        xItem1.SubItems.Add(DateTime.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        xItem1.SubItems.Add("")
                    End Try

                    xItem1.SubItems.Add("")
                Else
                    xItem1.SubItems.Add("")
                End If

                ' Even rows get a light tint for striping. A STATUS_AF of '0' then replaces the
                ' tint with orange, so those rows stand out wherever they are.
                If xItem1.Index Mod 2 = 0 Then
                    xItem1.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr("STATUS_AF")) Then
                    If dr("STATUS_AF") = "0" Then
                        xItem1.BackColor = Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates every entry field. A rejected field turns LightPink; an accepted one turns pale
    ''' yellow, or the window colour for the drug name. chkDataDrug stays True only if no rejected
    ''' field clears it. For valid codes it also moves the matching combo, so each text box and its
    ''' combo stay in step.
    ''' </summary>
    Private Sub checkDrug()
        chkDataDrug = True
        If txtDATERECORD.Text = Nothing Then
            txtDATERECORD.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                txtDATERECORD.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtDATERECORD.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' Underscores are removed first, so a field that holds only underscore placeholders counts
        ' as empty.
        If txtDRUGALLERGY.Text.Replace("_", "") = "" Then
            txtDRUGALLERGY.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDRUGALLERGY.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtDNAME.Text = "" Then
            txtDNAME.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDNAME.BackColor = System.Drawing.SystemColors.Window
        End If

        If txtTYPEDX.Text = Nothing Then
            txtTYPEDX.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' Diagnosis type is accepted only as one digit from 1 to 5; anything else, such as 6
            ' or 01, is rejected.
            If txtTYPEDX.Text = "1" Or txtTYPEDX.Text = "2" Or txtTYPEDX.Text = "3" Or txtTYPEDX.Text = "4" Or txtTYPEDX.Text = "5" Then
                txtTYPEDX.BackColor = Color.FromArgb(255, 255, 128)
                cboTYPEDX.SelectedValue = txtTYPEDX.Text
            Else
                txtTYPEDX.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        If txtALEVEL.Text = Nothing Then
            txtALEVEL.BackColor = Color.LightPink
        Else
            ' Severity codes 0 and 9 are rejected, and so is a field of only underscores. Any
            ' other text is accepted here and pushed into cboALEVEL.
            If txtALEVEL.Text = "0" Or txtALEVEL.Text = "9" Or txtALEVEL.Text.Replace("_", "") = "" Then
                txtALEVEL.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtALEVEL.BackColor = Color.FromArgb(255, 255, 128)
                cboALEVEL.SelectedValue = txtALEVEL.Text
            End If
        End If


        If txtINFORMANT.Text = Nothing Then
            txtINFORMANT.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' Informant must be 1 to 4. The code is also used as cboINFORMANT's index, the same
            ' mapping that cboINFORMANT_SelectionChangeCommitted uses to turn an index back into a
            ' code.
            If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "2" Or txtINFORMANT.Text = "3" Or txtINFORMANT.Text = "4" Then
                txtINFORMANT.BackColor = Color.FromArgb(255, 255, 128)
                cboINFORMANT.SelectedIndex = txtINFORMANT.Text
            Else
                txtINFORMANT.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If
        If txtINFORMHOSP.Text = Nothing Then
            txtINFORMHOSP.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' A hospital code must be non-blank and pass CheckHOSP. When it does, its name is
            ' looked up into lblINFORMHOSP.
            If txtINFORMHOSP.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtINFORMHOSP.Text) = True Then
                txtINFORMHOSP.BackColor = Color.FromArgb(255, 255, 128)
                lblINFORMHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtINFORMHOSP.Text)
            Else
                txtINFORMHOSP.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        ' Symptom is optional: a blank field is accepted, but any code entered must pass
        ' CheckSYMPTOM.
        If txtSYMPTOM.Text.Replace("_", "") <> "" Then
            If ModEnCrypt.CheckSYMPTOM(txtSYMPTOM.Text.Replace("_", "")) = False Then
                txtSYMPTOM.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
                cboSYMPTOM.SelectedValue = txtSYMPTOM.Text
            End If
        Else
            txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub
    ''' <summary>
    ''' A click loads the selected record for editing and, by setting tmpROWID, switches SaveData to
    ''' update mode.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Enter runs the same date checks as Leave and then moves on to the drug code.
    ''' </summary>
    Private Sub txtDATERECORD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATERECORD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A field holding only slashes and underscores counts as blank, skips both date checks
            ' and goes straight to checkDrug.
            If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
                If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                Else
                    ' CDate reads the text with the current culture and 543 years are taken off,
                    ' giving the yyyyMMdd form passed to CheckDateToday. When a check fails, the
                    ' field is cleared and the handler returns before checkDrug, so chkDataDrug
                    ' keeps its earlier value.
                    Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)
                    Dim vC As Date = vThaiToEng.AddYears(-543)
                    If ModEnCrypt.CheckDateToday(vC.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATERECORD.Clear()
                        txtDATERECORD.BackColor = Color.LightPink
                        txtDATERECORD.Select()
                        Exit Sub
                    End If
                End If
            End If
            checkDrug()
            txtDRUGALLERGY.Select()
        End If
    End Sub
    ''' <summary>
    ''' Leave repeats the Enter checks, so a date that the user tabs away from is validated too.
    ''' Focus then goes on to txtDRUGALLERGY whatever control the user moved to, or back to the date
    ''' after a rejection.
    ''' </summary>
    Private Sub txtDATERECORD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATERECORD.Leave
        If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATERECORD.Clear()
                txtDATERECORD.BackColor = Color.LightPink
                txtDATERECORD.Select()
                Exit Sub
            Else
                Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)
                Dim vC As Date = vThaiToEng.AddYears(-543)
                If ModEnCrypt.CheckDateToday(vC.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                End If
            End If
        End If
        checkDrug()
        txtDRUGALLERGY.Select()
    End Sub

    Private Sub cmdCLD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker4.Visible = True
    End Sub

    ''' <summary>
    ''' The picker value is copied into the date box as dd/MM/yyyy, formatted with the current
    ''' culture's calendar, on every change and again when the picker loses focus.
    ''' </summary>
    Private Sub DateTimePicker4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker4.LostFocus
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter looks up the typed standard code in l_drugs. A match fills the drug name and skips
    ''' ahead to the diagnosis type; no match sends focus to txtDNAME for a name search. Errors,
    ''' including a failed query, are swallowed without a message.
    ''' </summary>
    Private Sub txtDRUGALLERGY_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDRUGALLERGY.KeyDown
        Dim ds1 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
                If ds1.Tables(0).Rows.Count > 0 Then
                    txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                    txtTYPEDX.Select()
                Else
                    txtDNAME.Select()
                End If
                checkDrug()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The lookup runs on Leave only while txtDNAME is empty, so leaving the code field never
    ''' overwrites a name that was typed or picked from ListView8.
    ''' </summary>
    Private Sub txtDRUGALLERGY_Leave(sender As Object, e As System.EventArgs) Handles txtDRUGALLERGY.Leave
        Dim ds1 As DataSet
        If txtDNAME.Text = "" Then
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                txtTYPEDX.Select()
            Else
                txtDNAME.Select()
            End If
        End If
        checkDrug()
    End Sub

    ''' <summary>
    ''' Revalidates after the name is edited by hand, since SaveData relies on chkDataDrug.
    ''' </summary>
    Private Sub txtDNAME_Leave(sender As Object, e As System.EventArgs) Handles txtDNAME.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' Enter validates and moves on to severity. The ALEVEL and SYMPTOM handlers follow the same
    ''' pattern, so focus passes through the fields in entry order.
    ''' </summary>
    Private Sub txtTYPEDX_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtALEVEL.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTYPEDX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEDX.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an item, so checkDrug setting
    ''' cboTYPEDX.SelectedValue does not call this handler again.
    ''' </summary>
    Private Sub cboTYPEDX_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEDX.SelectionChangeCommitted
        txtTYPEDX.Text = cboTYPEDX.SelectedValue.ToString
        checkDrug()
    End Sub

    Private Sub txtALEVEL_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtALEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtSYMPTOm.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtALEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtALEVEL.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' Same two-way sync as cboTYPEDX, here for the severity code.
    ''' </summary>
    Private Sub cboALEVEL_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboALEVEL.SelectionChangeCommitted
        txtALEVEL.Text = cboALEVEL.SelectedValue.ToString
        checkDrug()
    End Sub

    Private Sub txtSYMPTOm_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSYMPTOM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtINFORMANT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSYMPTOm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSYMPTOm.Leave
        checkDrug()
    End Sub

    Private Sub cboSYMPTOm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSYMPTOm.SelectionChangeCommitted
        txtSYMPTOM.Text = cboSYMPTOM.SelectedValue.ToString
        checkDrug()
    End Sub

    ''' <summary>
    ''' Informant codes 1 and 4 fill the informing hospital with the own hospital code vHcode and
    ''' jump to the add button; other codes send the user to enter a hospital. Here checkDrug runs
    ''' before that fill, so the filled code is checked by the next call, such as the one in
    ''' txtINFORMANT_Leave.
    ''' </summary>
    Private Sub txtINFORMANT_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMANT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
                    txtINFORMHOSP.Text = ModVariable.vHcode
                    cmdAddDrug.Focus()
                Else
                    txtINFORMHOSP.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Here the hospital is filled before checkDrug, so it is validated in the same pass.
    ''' </summary>
    Private Sub txtINFORMANT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINFORMANT.Leave
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = ModVariable.vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    ''' <summary>
    ''' The combo's index becomes the code text, so the item at index n stands for code n, and index
    ''' 0 gives a code that checkDrug rejects.
    ''' </summary>
    Private Sub cboINFORMANT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINFORMANT.SelectionChangeCommitted
        txtINFORMANT.Text = cboINFORMANT.SelectedIndex.ToString
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = ModVariable.vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    Private Sub txtINFORMHOSP_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMHOSP.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                cmdAddDrug.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the hospital field always moves focus to the add button.
    ''' </summary>
    Private Sub txtINFORMHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINFORMHOSP.Leave
        checkDrug()
        cmdAddDrug.Focus()
    End Sub

    ''' <summary>
    ''' frmHospSearch passes its choice back through ModVariable.vTmpHcode. The value is copied and
    ''' then cleared, so the next search starts from an empty value.
    ''' </summary>
    Private Sub cmdSearchInform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchInform.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtINFORMHOSP.Text = ModVariable.vTmpHcode
        ModVariable.vTmpHcode = ""
        checkDrug()
    End Sub

    ''' <summary>
    ''' Resets every entry field, sets each combo to its first item and clears tmpROWID, which puts
    ''' SaveData back in insert mode. chkDataDrug is not touched and keeps the last checkDrug result
    ''' until the next validation.
    ''' </summary>
    Private Sub ClearDataDrug()
        txtDATERECORD.Text = ""
        txtDRUGALLERGY.Text = ""
        txtDNAME.Text = ""
        txtTYPEDX.Text = ""
        cboTYPEDX.SelectedIndex = 0
        txtALEVEL.Text = ""
        cboALEVEL.SelectedIndex = 0
        txtSYMPTOM.Text = ""
        txtINFORMANT.Text = ""
        cboINFORMANT.SelectedIndex = 0
        txtINFORMHOSP.Text = ""
        lblINFORMHOSP.Text = ""
        tmpROWID = ""
        cboSYMPTOM.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Writes the entry fields for the current person. With no tmpROWID and a drug name it inserts
    ''' a row; with a tmpROWID it updates that row. Both paths set STATUS_AF to '2', clear the form
    ''' and reload the list. It needs a selected person and a True chkDataDrug, and with neither a
    ''' row key nor a drug name it writes nothing.
    ''' </summary>
    Private Sub SaveData()
        Dim strINFORMANT As String
        Dim strTYPEDX As String
        Dim strSYMPTOM As String
        Dim strDRUGALLERGY As String
        Dim strDNAME As String
        Dim strDATERECORD As String
        Dim strALEVEL As String
        Dim strINFORMHOSP As String

        If ModVariable.pPID = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If chkDataDrug = False Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วนหรือถูกต้องก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        txtDATERECORD.BackColor = Color.FromArgb(255, 255, 128)

        txtDRUGALLERGY.Select()
        strDATERECORD = ""
        ' A blank date is stored as an empty string. Otherwise CDate reads the text, 543 years are
        ' taken off and the result is stored as yyyyMMdd, so a shown year of 2543 is stored as
        ' 2000.
        If Trim(txtDATERECORD.Text.Replace("_", "")).Replace("/", "") = "" Then
            strDATERECORD = ""
        Else
            Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)

            Dim vC As Date = vThaiToEng.AddYears(-543)
            strDATERECORD = vC.ToString("yyyyMMdd")
        End If
        strDRUGALLERGY = txtDRUGALLERGY.Text.Replace("_", "")
        strDNAME = Trim(txtDNAME.Text)
        strTYPEDX = txtTYPEDX.Text.Replace("_", "")
        strALEVEL = txtALEVEL.Text.Replace("_", "")
        strSYMPTOM = txtSYMPTOm.Text.Replace("_", "")
        strINFORMANT = txtINFORMANT.Text.Replace("_", "")
        strINFORMHOSP = txtINFORMHOSP.Text.Replace("_", "")
        ' vBirthday is the server stamp with 543 taken off its year and the other ten digits kept.
        ' That is the 14-digit D_UPDATE form that DisplayData raises by 543 again for display.
        Dim vBirthday As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        If tmpROWID = "" And strDNAME <> "" Then

            ' Each value goes through SqlText before it is put in quotes. HOSPCODE comes from
            ' vHcode, the recording user from vUSERID and the provider from txtPROVIDER.
            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF,PROVIDER)", _
                                      "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(ModVariable.pPID) & "','" & SqlText(strDATERECORD) & "','" & SqlText(strDRUGALLERGY) & "','" & SqlText(strDNAME) & "','" & SqlText(strTYPEDX) & "','" & SqlText(strALEVEL) & "','" & SqlText(strSYMPTOM) & "','" & SqlText(strINFORMANT) & "','" & SqlText(strINFORMHOSP) & "','" & vBirthday & "','" & SqlText(ModVariable.vUSERID) & "','2','" & SqlText(txtPROVIDER.Text) & "'")

            Call ClearDataDrug()
            Call ShowData()
        ElseIf tmpROWID <> "" Then
            ' The update rewrites every entry column plus D_UPDATE, USER_REC and PROVIDER, and
            ' sets STATUS_AF to '2', so a row imported with status '1' becomes '2' once it is
            ' saved here.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", _
                                            "STATUS_AF = '2', DATERECORD = '" & SqlText(strDATERECORD) & "',DRUGALLERGY = '" & SqlText(strDRUGALLERGY) & "', DNAME = '" & SqlText(strDNAME) & "', " & _
                                            "TYPEDX = '" & SqlText(strTYPEDX) & "',ALEVEL = '" & SqlText(strALEVEL) & "',SYMPTOM = '" & SqlText(strSYMPTOM) & "',INFORMANT = '" & SqlText(strINFORMANT) & "',INFORMHOSP = '" & SqlText(strINFORMHOSP) & "',D_UPDATE = '" & vBirthday & "',USER_REC = '" & SqlText(ModVariable.vUSERID) & "',PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'", _
                                            "ROWID = '" & SqlText(tmpROWID) & "'")
            Call ClearDataDrug()
            Call ShowData()
        End If

    End Sub

    ''' <summary>
    ''' cmdAddDrug and cmdSave both run SaveData; whether it inserts or updates depends on tmpROWID,
    ''' not on which button was pressed.
    ''' </summary>
    Private Sub cmdAddDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDrug.Click
        Call SaveData()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveData()

    End Sub
    ''' <summary>
    ''' Takes the row key from the first column of the selected item, or of the last one if several
    ''' are selected. It rereads that record from m_drugallergy and copies each column into its
    ''' field, using blank for DBNull. With nothing selected, tmpROWID keeps its earlier value. It
    ''' ends with checkDrug so that chkDataDrug matches the loaded record.
    ''' </summary>
    Private Sub ListView1Action()


        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvw.SubItems(0).Text

        Next i

        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")

        If ds1.Tables(0).Rows.Count > 0 Then
            If IsDBNull(ds1.Tables(0).Rows(0).Item("DATERECORD")) = False Then
                If ds1.Tables(0).Rows(0).Item("DATERECORD") <> "" Then
                    ' The stored yyyyMMdd date gets 543 added to its year and is shown as
                    ' dd/MM/yyyy, the form that the date handlers and SaveData expect.
                    txtDATERECORD.Text = DateTime.ParseExact(CDbl(ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATERECORD.Text = ""
                End If
            Else
                txtDATERECORD.Text = ""
            End If
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("DRUGALLERGY")) = False Then
            txtDRUGALLERGY.Text = ds1.Tables(0).Rows(0).Item("DRUGALLERGY").ToString()
        Else
            txtDRUGALLERGY.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("DNAME")) = False Then
            txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DNAME").ToString()
        Else
            txtDNAME.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("TYPEDX")) = False Then
            txtTYPEDX.Text = ds1.Tables(0).Rows(0).Item("TYPEDX").ToString()
        Else
            txtTYPEDX.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("ALEVEL")) = False Then
            txtALEVEL.Text = ds1.Tables(0).Rows(0).Item("ALEVEL").ToString()
        Else
            txtALEVEL.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("SYMPTOM")) = False Then
            txtSYMPTOM.Text = ds1.Tables(0).Rows(0).Item("SYMPTOM").ToString()
        Else
            txtSYMPTOM.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMANT")) = False Then
            txtINFORMANT.Text = ds1.Tables(0).Rows(0).Item("INFORMANT").ToString()
        Else
            txtINFORMANT.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMHOSP")) = False Then
            txtINFORMHOSP.Text = ds1.Tables(0).Rows(0).Item("INFORMHOSP").ToString()
        Else
            txtINFORMHOSP.Text = ""
        End If
        ' A stored provider also selects the matching entry in cboPROVIDER; a DBNull provider
        ' clears only the text box.
        If IsDBNull(ds1.Tables(0).Rows(0).Item("PROVIDER")) = False Then
            txtPROVIDER.Text = ds1.Tables(0).Rows(0).Item("PROVIDER").ToString()
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            txtPROVIDER.Text = ""
        End If

        checkDrug()
    End Sub

    ''' <summary>
    ''' Enter with text opens ListView8 with a prefix search: drug names that start with the typed
    ''' text, charge item 04, 03 or 17 and status 1, sorted by name. Enter on an empty field moves
    ''' on to the diagnosis type. Down moves into the list and selects its first entry; on an empty
    ''' list that indexing throws and the empty Catch ignores it.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Dim ds1 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If (txtDNAME.Text.Length > 0) Then
                    Listview8.Visible = True
                    ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND CHARGEITEM IN('04','03','17') AND STATUS = '1' ORDER BY DNAME")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataRx(ds1)
                    Else
                        ' With no matches the list is cleared but stays visible.
                        Listview8.Items.Clear()
                    End If
                Else
                    txtTYPEDX.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                Listview8.Focus()
                Listview8.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView8 with one row per drug, in the column order set in Load: category label,
    ''' name, packing, default amount, price, cost, DIDSTD, raw charge item and unit. A blank or
    ''' DBNull price or cost shows 0.00, and a missing amount shows 0.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim FN() As String = Nothing

        Cursor.Current = Cursors.WaitCursor
        Dim xItem1 As ListViewItem
        Dim dr As DataRow
        Try
            ListView8.Items.Clear()
            ListView8.BeginUpdate()

            Dim Limit As Integer
            Dim tmp_CHARGEITEM As String

            For Limit = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(Limit)
                tmp_CHARGEITEM = ""
                ' Charge item codes map to Thai category labels; a code not listed here leaves the
                ' label empty.
                If dr("CHARGEITEM") = "04" Then
                    tmp_CHARGEITEM = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    tmp_CHARGEITEM = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    tmp_CHARGEITEM = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    tmp_CHARGEITEM = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    tmp_CHARGEITEM = "ยานอกบัญชี"
                End If

                If Not IsDBNull(dr("CHARGEITEM")) Then
                    xItem1 = ListView8.Items.Add(tmp_CHARGEITEM)
                Else
                    xItem1 = ListView8.Items.Add("-")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    xItem1.SubItems.Add(dr("DNAME"))
                Else
                    xItem1.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("UNIT_PACKING")) Then
                    xItem1.SubItems.Add(dr("UNIT_PACKING"))
                Else
                    xItem1.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                    xItem1.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    xItem1.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("DRUGPRICE")) Then
                    If dr("DRUGPRICE") <> "" Then
                        xItem1.SubItems.Add(dr("DRUGPRICE"))
                    Else
                        xItem1.SubItems.Add("0.00")
                    End If

                Else
                    xItem1.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("DRUGCOST")) Then
                    If dr("DRUGCOST") <> "" Then
                        xItem1.SubItems.Add(dr("DRUGCOST"))
                    Else
                        xItem1.SubItems.Add("0.00")
                    End If

                Else
                    xItem1.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DIDSTD")) Then
                    xItem1.SubItems.Add(dr("DIDSTD"))
                Else
                    xItem1.SubItems.Add("")
                End If
                If Not IsDBNull(dr("CHARGEITEM")) Then
                    xItem1.SubItems.Add(dr("CHARGEITEM"))
                Else
                    xItem1.SubItems.Add("")
                End If

                If Not IsDBNull(dr("UNIT")) Then
                    xItem1.SubItems.Add(dr("UNIT"))
                Else
                    xItem1.SubItems.Add("")
                End If

                ' Even rows are tinted. A STATUS of '0' replaces the tint with LightPink.
                If xItem1.Index Mod 2 = 0 Then
                    xItem1.BackColor = Color.Ivory
                End If

                If dr("STATUS") = "0" Then 'ไม่ใช้แล้ว
                    xItem1.BackColor = Color.LightPink
                End If
            Next Limit

            ListView8.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the drug name (column 1) and DIDSTD (column 6) of the selected item into txtDNAME and
    ''' txtDRUGALLERGY, then revalidates. ItemSelectionChanged also calls it, so moving through the
    ''' list with the arrow keys updates the fields as the highlight moves.
    ''' </summary>
    Private Sub Listview8Action()
        Dim i As Integer
        For i = 0 To ListView8.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView8.SelectedItems(i)
            txtDNAME.Text = lvw.SubItems(1).Text
            txtDRUGALLERGY.Text = lvw.SubItems(6).Text

        Next i

        checkDrug()
    End Sub
    ''' <summary>
    ''' A click takes the drug, hides the list and goes on to the diagnosis type; Enter in the list
    ''' does the same.
    ''' </summary>
    Private Sub Listview8_Click(sender As System.Object, e As System.EventArgs) Handles Listview8.Click
        Listview8Action()
        Listview8.Visible = False
        txtTYPEDX.Select()
    End Sub

    ''' <summary>
    ''' Fires for each selection change, including the one made by the Down key in txtDNAME_KeyDown,
    ''' so the fields follow the highlighted row.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles Listview8.ItemSelectionChanged
        Listview8Action()
    End Sub

    Private Sub Listview8_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Listview8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview8Action()
                Listview8.Visible = False

                txtTYPEDX.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads the connection settings from row '01' of l_config_mypcu_pro into the shared fields of
    ''' ClsDataAccess3. cmdOnline is enabled only if getDB_Conn_db3 returns True; a False result or
    ''' an exception disables it. Without that config row nothing is set and cmdOnline keeps its
    ''' current state.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds1 As DataSet
        Dim strDatabase As String
        Dim strHost As String = ""
        Dim strPassword As String
        Dim strPort As String
        Dim strUser As String = ""
        strPassword = ""
        strPort = ""
        strDatabase = ""
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            strHost = CStr(ds1.Tables(0).Rows(0).Item("HOST"))
            strUser = CStr(ds1.Tables(0).Rows(0).Item("USERNAME"))
            strPassword = CStr(ds1.Tables(0).Rows(0).Item("PASSWORD"))
            strPort = CStr(ds1.Tables(0).Rows(0).Item("PORT"))
            strDatabase = CStr(ds1.Tables(0).Rows(0).Item("DATABASENAME"))
            ClsDataAccess3.G_DBIPServer3 = strHost
            ClsDataAccess3.G_DBPortServer3 = strPort
            ClsDataAccess3.G_DBUserName3 = strUser
            ClsDataAccess3.G_DBPassword3 = strPassword
            ClsDataAccess3.G_DBName3 = strDatabase
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Imports allergies for the current person from the second database in two steps. First, rows
    ''' recorded there by other hospitals are copied into the local my_drugallergy table, keyed by
    ''' CID. Then staged drugs not yet in this person's m_drugallergy are inserted there with
    ''' STATUS_AF '1'.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        ' The remote query leaves out rows from the own hospital. It limits the person to CIDs
        ' that have a DISCHARGE '9' record at this hospital and to the PID of the person shown.
        Dim TMPds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE,CID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT", "m_drugallergy A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & SqlText(ModVariable.vHcode) & "' " & _
                                          " AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & SqlText(ModVariable.vHcode) & "' " & _
                                          " AND DISCHARGE = '9')" & _
                                          " AND A.PID = '" & SqlText(ModVariable.pPID) & "'" & _
                                          " ORDER BY A.PID DESC")

        If TMPds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To TMPds.Tables(0).Rows.Count - 1
                ' HOSPCODE, the CID (stored in the PID column) and the drug code together identify
                ' a staged row, so running the import again does not duplicate staging rows.
                Dim dsMy As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_drugallergy", " WHERE PID = '" & SqlText(TMPds.Tables(0).Rows(i).Item("CID")) & "' AND HOSPCODE = '" & SqlText(TMPds.Tables(0).Rows(i).Item("HOSPCODE")) & "' AND DRUGALLERGY = '" & SqlText(TMPds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "' ")
                If dsMy.Tables(0).Rows.Count = 0 Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT)", "'" & SqlText(TMPds.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DATERECORD")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DNAME")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("TYPEDX")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("ALEVEL")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("SYMPTOM")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("INFORMANT")) & "'")
                End If
            Next

            ' The LEFT JOIN with C.PID IS NULL keeps only staged drugs whose code is not already
            ' in this person's m_drugallergy. Because B.PID is fixed to one person, the GROUP BY
            ' on B.PID returns at most one row per call.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,A.DATERECORD,A.DRUGALLERGY,A.DNAME,A.TYPEDX,A.ALEVEL,A.SYMPTOM,A.INFORMANT,A.INFORMHOSP", "my_drugallergy A JOIN m_person B ON(A.PID = B.CID) LEFT JOIN m_drugallergy C ON(B.PID = C.PID AND A.DRUGALLERGY = C.DRUGALLERGY ) ", " WHERE DISCHARGE = '9' AND B.PID = '" & SqlText(ModVariable.pPID) & "' AND C.PID IS NULL GROUP BY B.PID ")
            If ds1.Tables(0).Rows.Count > 0 Then
                For j As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                    ' Same 543-year reduction as in SaveData, giving the D_UPDATE stamp. The
                    ' imported row is written under the own hospital code and the current user,
                    ' and INFORMHOSP keeps the staged value.
                    Dim vDay As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF)", "" & _
                                                         "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(ModVariable.pPID) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DATERECORD")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DRUGALLERGY")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DNAME")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("TYPEDX")) & "'" & _
                                                                       ",'" & SqlText(ds1.Tables(0).Rows(j).Item("ALEVEL")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("SYMPTOM")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("INFORMANT")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("INFORMHOSP")) & "','" & vDay & "','" & SqlText(ModVariable.vUSERID) & "','1'")
                Next
                ' The count shown is the number of rows inserted into m_drugallergy in this call.
                MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & ds1.Tables(0).Rows.Count & " ราย", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares a value for placing between single quotes in the SQL text this form builds. Nothing
    ''' and DBNull give an empty string; each backslash and each single quote is doubled, so it's
    ''' becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>As on frmDrugAllergy: the allergy picked in the list is marked deleted (STATUS_AF '8').</summary>
    Private Sub cmdDelDrug_Click(sender As Object, e As System.EventArgs) Handles cmdDelDrug.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        ' DT is the server stamp with 543 taken off the year, the same D_UPDATE form SaveData
        ' writes.
        Dim DT As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Parameters @p0 to @p2 carry the stamp, the user and the row key. tmpROWID is whichever
        ' record ListView1Action loaded last.
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE m_drugallergy SET STATUS_AF = '8',D_UPDATE = @p0,USER_REC = @p1 WHERE ROWID = @p2", DT, vUSERID, tmpROWID)
        ' Clearing resets the fields and tmpROWID, and ShowData reloads the list without the
        ' marked row.
        ClearDataDrug()
        ShowData()
    End Sub

End Class
