''' <summary>
''' Lets a user find one person and then view, edit and withdraw that person's appointment records.
''' The person can be found by PID, HN or CID, by typing a name, or through the household, name and
''' error-list dialogs. Each of these paths resolves to the person's stored CID in tmpCID and calls
''' SearchData. SearchData fills the identity fields and calls ShowData, which lists the person's
''' appointments in ListView1. Clicking a row loads it into the editor through ListView1Action and
''' keeps its ROWID in tmpROWID, which cmdSave and cmdDel then use as their key. ListView5 is a
''' pop-up pick list of diagnosis codes, filtered by the appointment type in txtAPTYPE and built by
''' ICDSEARCH.
''' </summary>
Public Class frmAppointEdit

    ''' <summary>
    ''' Language flag pair passed to SELECT_NAME_ICD10. Load always sets the two to opposite values,
    ''' so icdTHAI gives the main description and icdTHAI2 gives the tooltip text.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"

    ''' <summary>
    ''' Code of the last row picked in ListView5, written by ListView5Action and copied into txtPDx.
    ''' </summary>
    Dim tmpDiagcode As String = ""
    Dim tmpDiagDesc As String = ""
    Dim tmpAPTYPE As String = ""

    ''' <summary>
    ''' CID used as the key for SearchData. The lookups set it to the stored (encoded) column value,
    ''' and SearchData then replaces it with the decoded text it shows.
    ''' </summary>
    Dim tmpCID As String = ""

    ''' <summary>
    ''' Set by txtCID_KeyDown so that txtCID_Leave skips its own lookup. Nothing in this form sets
    ''' it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set to True just before frmPersonAdd opens from the CID lookups; it is only written in this
    ''' form.
    ''' </summary>
    Dim tmpAdd As Boolean = False


    ''' <summary>
    ''' Sex and age parts of the loaded person, filled by SearchData from the person row and its
    ''' BIRTH value.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the appointment loaded from ListView1. It is the WHERE key for both cmdSave and
    ''' cmdDel, so it must be set by a row click before either runs.
    ''' </summary>
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the lblErrorCode tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""

    Dim tmpHocde As String = ""

    ''' <summary>
    ''' Prepares text for use inside a single-quoted SQL literal: Nothing becomes "", each backslash
    ''' is doubled and each quote is doubled. For example, O'Brien becomes O''Brien. Every query in
    ''' this form that includes user or record values passes them through this function.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Escape closes the ICD pick list if it is open; other keys are ignored here.
    ''' </summary>
    Private Sub frmAppointEdit_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the ICD language flags, the columns of both list views and the provider combo. It
    ''' does not load any person.
    ''' </summary>
    Private Sub frmAppointEdit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblErrorCode.Text = ""

        '//เลือกว่าจะใช้ icd10 ตัวไหนเป็นหลัก

        Dim ds As DataSet

        ' vICD10TH decides which description language is the main one; the other language is only
        ' shown as a tooltip.
        If vICD10TH = "1" Then

            icdTHAI = "1"
            icdTHAI2 = "0"

        Else

            icdTHAI = "0"
            icdTHAI2 = "1"

        End If

        Me.picPdx.Visible = False

        ' Columns ROWID and CODE_ID have width 0, so they are hidden but still readable.
        ' DisplayData must add subitems in exactly this column order.
        With Me.ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีนัด", 120, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรมที่นัด", 250, HorizontalAlignment.Left)
            .Columns.Add("รหัสที่ดนัมาตรวจ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้นัด", 150, HorizontalAlignment.Center)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงข้อมูลเมื่อ", 180, HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        Me.ListView5.Visible = False
        ' Only the code and one description column are visible. VALID, SEX and the age limits are
        ' kept as zero-width columns.
        With Me.ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' The third column holds DESC_THAI and the fourth holds DESC_ENG (see DisplayDataPdx).
            ' Giving one of them width 0 shows only the description in the main language.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If

            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        Me.ListView5.View = View.Details
        Me.ListView5.GridLines = True

        ' Loads active providers (STATUS '1') sorted by name. The shown text joins the code, the
        ' prename looked up through the LEFT JOIN (empty if missing), the first name and the last
        ' name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects the current user's provider. txtPROVIDER mirrors the same code so
                ' both controls agree at start.
                .SelectedValue = vPROVIDER_ID
            End With
        End If

        txtPROVIDER.Text = vPROVIDER_ID


    End Sub

    ''' <summary>
    ''' Enter with a PID looks up non-deleted people with that PID. It continues only on exactly one
    ''' match, warns on several, and clears the fields on none. Enter on an empty box moves focus to
    ''' txtHN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' STATUS_AF '8' marks a record withdrawn (cmdDel writes it for appointments),
                    ' so those people are excluded.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Return
                    End If
                Else
                    ' Empty field means the user is skipping this search key, so focus moves on to
                    ' the next one.
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works the same as the PID search but matches on HN. An empty box moves on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlValue(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Return
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Searches by citizen ID. Underscores and spaces from the input mask are stripped first; if
    ''' nothing is left, focus moves on to the name field.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If Me.txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The stored CID column holds encoded values, so the typed digits are encoded
                    ' with ModEnCrypt.Encode before comparing. SearchData decodes them again for
                    ' display.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlValue(ModEnCrypt.Encode(Me.txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        ' With no match the user may add a person. The identity fields are cleared
                        ' and frmPersonAdd opens as a modal dialog; nothing is reloaded
                        ' afterwards.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpCitizen As String = ""
                            tmpCitizen = Me.txtCID.Text
                            ClearData()
                            tmpAdd = True : Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                        Else
                            Return
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup when focus leaves the box, but only if Enter was never pressed in
    ''' it. An empty box is still encoded and queried here.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlValue(ModEnCrypt.Encode(Me.txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCitizen As String = ""
                    tmpCitizen = Me.txtCID.Text
                    ClearData()
                    tmpAdd = True : Dim frm As New frmPersonAdd
                    frm.ShowDialog()
                Else
                    Return
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search only runs when PID and CID are blank and SearchForm is empty. The typed name is
    ''' handed over in vName and cleared again once the dialog closes.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And Me.txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""

                        ' pPID holds the PID read back after frmNameSearch closes. An empty value
                        ' means nothing was chosen, so nothing is loaded.
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return
                            End If

                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the first-name search, but it passes both vLname and vName so the dialog can match
    ''' on the full name.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And Me.txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""

                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return
                            End If

                        End If
                        ' Clears pPID after use so a later dialog does not pick up this person
                        ' again. Note that SearchData sets pPID again when it loads someone.
                        pPID = ""

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID is in tmpCID into the identity fields, works out the age,
    ''' then lists that person's appointments. If no row matches, the fields stay cleared and the
    ''' list is not touched.
    ''' </summary>
    Private Sub SearchData()
        ' Clears first so no value from the previous person survives when a column is null.
        ClearData()

        Dim ds As DataSet
        Dim tmpData As String = ""
        Dim tmpDDate As String = ""

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlValue(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' pPID is the key ShowData uses for the appointment query, so it must match the loaded
            ' person.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' NAME, LNAME and CID are stored encoded and are decoded for display. tmpCID now
                ' holds the decoded text.
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text

            Else
                txtCID.Text = ""
            End If
            ' The prename code is turned into its text and placed in front of the first name in
            ' txtName.
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                tmpData = ds.Tables(0).Rows(0)("PRENAME").ToString
                tmpData = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpData)
            Else
                tmpData = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpData & ModEnCrypt.Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            ' Codes "1" and "2" set the text and show the matching picture. Any other value leaves
            ' txtSex and both pictures as they were.
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then

                    txtSex.Text = "ชาย"
                    PictureBox1.Visible = True
                    PictureBox2.Visible = False

                ElseIf tmpSex = "2" Then

                    txtSex.Text = "หญิง"
                    PictureBox1.Visible = False
                    PictureBox2.Visible = True

                End If
            Else
                txtSex.Text = ""
            End If


            ' BIRTH is read as yyyyMMdd. Its four-digit year has 543 added before parsing; for
            ' example "20240115" becomes "25670115".
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then

                tmpDDate = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                ' ParseExact with a Nothing provider uses the current culture, so the DateTime
                ' produced from the shifted year depends on the machine's calendar setting.
                Dim d As DateTime = DateTime.ParseExact(tmpDDate, "yyyyMMdd", Nothing)
                If CheckDate(d.ToString("dd/MM/yyyy")) = True Then

                    txtBIRTH.Text = DateTime.ParseExact(tmpDDate, "yyyyMMdd", Nothing).ToString("d MMM yyyy")

                    '//คำนวณอายุ
                    Dim today As DateTime = DateTime.ParseExact(tmpDDate, "yyyyMMdd", Nothing)

                    Dim age_y As Integer = 0
                    Dim age_m As Integer = 0
                    Dim age_d As Integer = 0
                    Dim strAge As String = Nothing

                    ' The age is only shown when the parsed birth date is earlier than now;
                    ' otherwise an invalid-date message is shown.
                    If today < Date.Now Then
                        Dim span As TimeSpan = (Date.Now - today)
                        ' The time span is turned into a DateTime counted from 1 January of year
                        ' 1, and 1 is taken off each part. For example, 400 days gives year 2,
                        ' February 5, which is shown as 1 year, 1 month, 4 days.
                        Dim dateOfYear As New DateTime(span.Ticks)

                        age_y = dateOfYear.Year - 1
                        age_m = dateOfYear.Month - 1
                        age_d = dateOfYear.Day - 1
                        txtAGE.Text = age_y.ToString & " ปี " & age_m.ToString & " เดือน " & age_d.ToString & " วัน "

                        tmpAge = age_y.ToString
                        tmpAgeM = age_m.ToString
                        tmpAgeD = age_d.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtBIRTH.Text = Nothing
            End If

            ' Loads the appointment list only once pPID has been set above.
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' Clears only the identity text boxes. Sex, pictures and the appointment editor are left as
    ''' they are.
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

    ''' <summary>
    ''' Lists the non-withdrawn appointments for pPID. With no rows it empties ListView1 so the
    ''' previous person's appointments do not remain.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_appointment ", " WHERE  PID = '" & SqlValue(pPID) & "' AND (STATUS_AF <> '8') ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            CheckData()
            ' The count is shown with group separators, for example 1234 becomes "1,234".
            Label8.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label8.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one item per appointment row. Each subitem is added in the same order
    ''' as the columns set up in Load, using "-" or "" for null values.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row As DataRow
        Dim lvi As ListViewItem
        Dim strArray As String() = Nothing
        Dim n As Integer
        Dim strData As String
        Dim tmpDateBill As String

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For n = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(n)
                strData = ""

                If Not IsDBNull(row.Item("ROWID")) Then
                    ' The first column holds ROWID; ListView1Action reads it back from
                    ' SubItems(0).
                    lvi = Me.ListView1.Items.Add(row.Item("ROWID"))
                Else
                    lvi = Me.ListView1.Items.Add("-")
                End If

                If (row.Item("APDATE")) <> "" Then
                    ' APDATE is read as yyyyMMdd with 543 added to the year and shown as "d MMM
                    ' yyyy", the same shift as BIRTH.
                    lvi.SubItems.Add(DateTime.ParseExact((CDbl(row.Item("APDATE").ToString.Substring(0, 4)) + 543) & row.Item("APDATE").ToString.Substring(4, 4), "yyyyMMdd", Nothing).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If


                If Not IsDBNull(row.Item("APTYPE")) Then
                    ' Shows the code followed by its name, for example "code : name", for both the
                    ' appointment type and the diagnosis.
                    lvi.SubItems.Add(row.Item("APTYPE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(row.Item("APTYPE")))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("APDIAG")) Then
                    ' The diagnosis name is looked up in the main ICD language chosen in Load.
                    lvi.SubItems.Add(row.Item("APDIAG") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_ICD10(row.Item("APDIAG"), icdTHAI))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    lvi.SubItems.Add("")
                End If


                ' CODE_ID is the list of validation error codes that the editor later expands with
                ' LoadValidateResult.
                If Not IsDBNull(row.Item("CODE_ID")) Then
                    lvi.SubItems.Add(row.Item("CODE_ID"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("D_UPDATE")) Then
                    If (row.Item("D_UPDATE")) <> "" Then
                        ' The first 8 characters of D_UPDATE, with the year shifted by 543, are
                        ' checked as a date first. Only a valid date lets the full timestamp be
                        ' formatted.
                        tmpDateBill = (CDbl(row.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & row.Item("D_UPDATE").ToString.Substring(4, 4)
                        If CheckDate(DateTime.ParseExact(tmpDateBill, "yyyyMMdd", Nothing).ToString("dd/MM/yyyy")) = False Then
                            lvi.SubItems.Add("")
                        Else
                            ' Uses 14 characters, yyyyMMddHHmmss, after shifting the year. For
                            ' example, "20240115093000" becomes "15 Jan 2567 09:30:00" under the
                            ' same parse rule as BIRTH.
                            lvi.SubItems.Add(DateTime.ParseExact((CDbl(row.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & row.Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Nothing).ToString("d MMM yyyy HH:mm:ss"))
                        End If

                    Else
                        lvi.SubItems.Add("")
                    End If

                Else
                    lvi.SubItems.Add("")
                End If

                ' Even-indexed rows get a light band. A STATUS_AF of "0" is checked afterwards, so
                ' its orange color overrides the band.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
                If row.Item("STATUS_AF") = "0" Then
                    lvi.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the person form as a modal dialog; nothing on this form is refreshed afterwards.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the household search dialog closes, a non-empty pPID is loaded through the same
    ''' one-match rule as the other lookups.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()

            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Opens the error list for appointment records. A person chosen there comes back in pPID and
    ''' is loaded by PID.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As System.EventArgs) Handles cmdDataError.Click
        ' Sets the shared ckFile before the dialog opens, which tells it which record type to
        ' list.
        ModVariable.ckFile = "APPOINTMENT"
        Dim frm As New frmErrorList
        frm.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads the clicked appointment into the editor and enables Save and Delete. ListView1_Click
    ''' calls ClearDataApp first, so fields for null columns stay blank.
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        ' With several rows selected, the last one's ROWID wins. With none selected, tmpROWID
        ' keeps its previous value.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = item.SubItems(0).Text
        Next

        ' Only ROWID is matched here, with no STATUS_AF filter.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_appointment", "WHERE ROWID = '" & SqlValue(tmpROWID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0)("APDATE")) Then
                ' The date goes into the editor as dd/MM/yyyy, using the same year shift as the
                ' list.
                txtDATE_SERV.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0)("APDATE").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", Nothing).ToString("dd/MM/yyyy")
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("APTYPE")) Then
                txtAPTYPE.Text = ds.Tables(0).Rows(0)("APTYPE")
                lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("APDIAG")) Then
                txtPDx.Text = ds.Tables(0).Rows(0)("APDIAG")
                txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                ' Selecting the provider code in the combo keeps it in step with txtPROVIDER.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                ' Shows the raw error codes and puts their descriptions in the label's tooltip.
                lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            ' Save and Delete become usable only once a row has been loaded, because both rely on
            ' tmpROWID.
            cmdSave.Enabled = True
            cmdDel.Enabled = True

        End If

        ' Runs even when no row was found, so the required-field colors always reflect the current
        ' editor.
        Call CheckData()

    End Sub

    ''' <summary>
    ''' Empties the appointment editor. The combo goes back to its first provider and txtPROVIDER is
    ''' left empty.
    ''' </summary>
    Private Sub ClearDataApp()
        txtDATE_SERV.Text = ""
        txtAPTYPE.Text = ""
        lblAPTYPE.Text = ""
        txtPDx.Text = ""
        txtPDxDesc.Text = ""
        txtPROVIDER.Text = ""
        cboPROVIDER.SelectedIndex = 0

        lblErrorCode.Text = ""

    End Sub

    ''' <summary>
    ''' The editor is cleared before loading so values from the previously clicked row cannot
    ''' remain.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Call ClearDataApp()
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Enter checks a typed date with CheckDate. An invalid date is cleared and marked pink; a
    ''' valid one moves focus to the type code.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        Return
                    End If
                    txtAPTYPE.Select()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the date picker; its events then write into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(sender As Object, e As System.EventArgs) Handles cmdDDISCHARGE.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' When the picker loses focus, its final value is written, the picker is hidden and input
    ''' moves on to the appointment type.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
        txtAPTYPE.Select()
    End Sub

    ''' <summary>
    ''' Keeps txtDATE_SERV in step while the picker value changes.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Lets the user pick the appointment type from frmAptype, then reloads the ICD pick list for
    ''' the type now in txtAPTYPE.
    ''' </summary>
    Private Sub cmdLabSearch_Click(sender As Object, e As System.EventArgs) Handles cmdLabSearch.Click
        ListView5.Visible = False
        Dim frm As New frmAptype
        frm.ShowDialog()

        If apAPTYPE <> "" Then
            txtAPTYPE.Text = apAPTYPE
            lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
        End If
        ' Clears the shared apAPTYPE so a later dialog that is cancelled does not reuse this pick.
        apAPTYPE = ""

        Call ICDSEARCH()

    End Sub

    ''' <summary>
    ''' The order on Enter is: show the type name, move focus to the diagnosis box, then open the
    ''' matching ICD list.
    ''' </summary>
    Private Sub txtAPTYPE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAPTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
            txtPDx.Select()
            Call ICDSEARCH()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the type name when focus leaves, without opening the ICD list.
    ''' </summary>
    Private Sub txtAPTYPE_Leave(sender As Object, e As System.EventArgs) Handles txtAPTYPE.Leave
        lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
    End Sub

    ''' <summary>
    ''' Builds the ICD pick list for the current appointment type. Only valid codes linked to that
    ''' type through l_aptype_icd are included, narrowed to the ICD sets switched on by vICD10,
    ''' vICD10TM and vICD10TMD.
    ''' </summary>
    Private Sub ICDSEARCH()

        Dim tmpICD10 As String = ""
        Dim tmpICD10TM As String = ""
        Dim tmpICD10TMD As String = ""

        Dim cmdS As String = ""
        Dim cmdS2 As String = ""

        tmpICD10 = ""
        tmpICD10TM = ""
        tmpICD10TMD = ""

        ' The three flags are joined with OR inside one pair of brackets. For example, vICD10 "1",
        ' vICD10TM "1" and vICD10TMD "0" give "( WHO = 'Y'  OR 10TM = 'Y' )". Each OR is only
        ' added when an earlier part exists.
        If vICD10 = "1" Then

            tmpICD10 = " WHO = 'Y' "

        End If

        If vICD10TM = "1" And vICD10 = "1" Then

            tmpICD10TM = " OR 10TM = 'Y' "

        ElseIf vICD10TM = "1" And vICD10 = "0" Then

            tmpICD10TM = " 10TM = 'Y' "

        End If

        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then

            tmpICD10TMD = " OR 10TMD = 'Y' "

        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then

            tmpICD10TMD = " 10TMD = 'Y' "

        End If

        Try

            Dim ds As DataSet

            ' Any exception from this query is caught and ignored, so ListView5 and picPdx stay as
            ' they were.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10 A JOIN l_aptype_icd B ON(A.CODE = B.ICD) ", " WHERE VALID = 'T' AND (" & tmpICD10 & tmpICD10TM & tmpICD10TMD & ") AND  APTYPE = '" & SqlValue(txtAPTYPE.Text) & "' ORDER BY CODE")

            ' Matches show the pick list; no match hides it and shows picPdx instead.
            If ds.Tables(0).Rows.Count > 0 Then
                Me.ListView5.Visible = True
                Call DisplayDataPdx(ds)
                picPdx.Visible = False
            Else
                Me.ListView5.Visible = False
                picPdx.Visible = True
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView5 with one item per ICD row. The subitem order must match the columns set up
    ''' in Load: code, VALID, Thai text, English text, sex and the three age limits.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim row As DataRow
        Dim lvi As ListViewItem
        Dim strArray As String() = Nothing
        Dim n As Integer

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()

            For n = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(n)


                ' The code is the first column, which ListView5Action reads back.
                If Not IsDBNull(row.Item("CODE")) Then
                    lvi = Me.ListView5.Items.Add(row.Item("CODE"))
                Else
                    lvi = Me.ListView5.Items.Add("-")
                End If

                If Not IsDBNull(row.Item("VALID")) Then
                    lvi.SubItems.Add(row.Item("VALID"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row.Item("DESC_THAI")) Then
                    lvi.SubItems.Add(row.Item("DESC_THAI"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("DESC_ENG")) Then
                    lvi.SubItems.Add(row.Item("DESC_ENG"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row.Item("SEX")) Then
                    lvi.SubItems.Add(row.Item("SEX"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row.Item("AGEMIN")) Then
                    lvi.SubItems.Add(row.Item("AGEMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row.Item("AGEMAX")) Then
                    lvi.SubItems.Add(row.Item("AGEMAX"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row.Item("AGEDMIN")) Then
                    lvi.SubItems.Add(row.Item("AGEDMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' Even-indexed rows get a light band. A row whose STATUS is "0" is colored pink
                ' instead, because that check runs last.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.Ivory
                End If
                If row.Item("STATUS") = "0" Then
                    lvi.BackColor = Color.LightPink
                End If


            Next
            ListView5.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enter takes the selected code, hides the pick list and moves on to the provider.
    ''' </summary>
    Private Sub ListView5_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False

                txtPROVIDER.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected code into txtPDx and shows its description in the main language. With
    ''' several rows selected the last one wins; with none, the previous tmpDiagcode is used.
    ''' </summary>
    Private Sub ListView5Action()
        Dim i As Integer
        For i = 0 To ListView5.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView5.SelectedItems(i)

            tmpDiagcode = item.SubItems(0).Text

        Next

        txtPDx.Text = tmpDiagcode
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

        ' The description in the other language is shown as a tooltip on the description box.
        ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))

    End Sub

    ''' <summary>
    ''' A mouse click picks the code and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(sender As Object, e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps txtPDx in step while the user moves through the list with arrow keys, before Enter or
    ''' a click confirms.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub


    ''' <summary>
    ''' Colors the three required editor fields pink when they are empty and light yellow when they
    ''' are filled.
    ''' </summary>
    Private Sub CheckData()
        If Me.txtDATE_SERV.Text.Replace("_", "") = "" Then
            Me.txtDATE_SERV.BackColor = Color.LightPink
        Else
            ' FromArgb(255, 255, 128) is the "filled" color used for all three fields.
            Me.txtDATE_SERV.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        If Me.txtAPTYPE.Text = "" Then
            Me.txtAPTYPE.BackColor = Color.LightPink
        Else
            Me.txtAPTYPE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If Me.txtPDx.Text = "" Then
            Me.txtPDx.BackColor = Color.LightPink
        Else
            Me.txtPDx.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of error codes into a comma-separated list of their
    ''' descriptions and puts it in the lblErrorCode tooltip. An empty input returns before the
    ''' tooltip is set, so the old tooltip stays.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpName As String = ""

        tmpErrorDesc2 = ""

        Try
            Dim dsError As DataSet
            Dim strArray() As String
            Dim strCode As String

            If strVal = "" Then Exit Sub

            ' For example, "E1,E2" gives two lookups and "desc1,desc2" as the result.
            strArray = strVal.Split(",")

            For Each strCode In strArray

                dsError = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlValue(strCode) & "'")
                If dsError.Tables(0).Rows.Count > 0 Then
                    ' tmpName is only replaced when a description is found. An unknown code
                    ' therefore repeats the previous description; for example, with E2 missing,
                    ' "E1,E2" gives "desc1,desc1".
                    tmpName = dsError.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpName
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpName
                End If

            Next

        Catch ex As Exception

        End Try

        ' Any exception inside the loop is ignored, and the descriptions collected so far are
        ' still set as the tooltip.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' After a Yes confirmation, marks the selected appointment withdrawn instead of removing the
    ''' row. It then refreshes the list and clears the editor.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            ' The server time is taken as text. Its year has 543 subtracted and the next 10
            ' characters are added, for example "25670115093000" becomes "20240115093000". This is
            ' the reverse of the display shift.
            Dim D_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            ' STATUS_AF '8' removes the row from every list query here that filters on it, and the
            ' user ID is recorded with the update.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", " STATUS_AF = '8', D_UPDATE = '" & SqlValue(D_UPDATE) & "',USER_REC = '" & SqlValue(vUSERID) & "' ", "ROWID = '" & SqlValue(tmpROWID) & "'")

            ' Both buttons stay disabled until another row is clicked, because tmpROWID still
            ' points at the withdrawn record.
            cmdSave.Enabled = False : cmdDel.Enabled = False

            ' The list is refreshed before the editor is cleared.
            Call ShowData()
            Call ClearDataApp()


        End If
    End Sub

    ''' <summary>
    ''' Updates the selected appointment (tmpROWID) with the edited type, diagnosis and provider,
    ''' then reloads the list.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click

        ' A date is required. Both mask underscores and slashes are removed before the empty
        ' check.
        If Me.txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันนัดหมายบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If Me.txtAPTYPE.Text = "" Then
            MessageBox.Show("กรุณากำหนดกิจกรรมการนัดหมายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPDx.Select()
            Exit Sub
        End If

        Dim i As Integer
        ' Refuses to save when any row in the ICD pick list has first-column text equal to
        ' txtAPTYPE.
        For i = 0 To ListView5.Items.Count - 1
            If ListView5.Items(i).Text = txtAPTYPE.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAPTYPE.SelectAll()
                Return
            End If
        Next

        Dim tmpFPHCODE As String = Nothing
        Dim tmpDATE As String
        Dim tmpPROV As String
        Dim tmpD_UPDATE As String

        ' CDate reads the dd/MM/yyyy text using the current culture.
        Dim d As Date = CDate(txtDATE_SERV.Text)

        tmpDATE = d.ToString("yyyyMMdd")

        ' The year has 543 subtracted, for example "25670115" becomes "20240115".
        tmpDATE = (CDbl(tmpDATE.ToString.Substring(0, 4)) - 543) & tmpDATE.ToString.Substring(4, 4)

        tmpFPHCODE = tmpDATE

        tmpPROV = txtPROVIDER.Text
        ' Same timestamp conversion as in cmdDel: the year has 543 subtracted and 10 more
        ' characters are added.
        tmpD_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        Try
            ' Writes APTYPE, APDIAG, PROVIDER and D_UPDATE, and sets STATUS_AF to '2', for the row
            ' in tmpROWID. If it fails, the exception is ignored and no success message appears.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", "APTYPE = '" & SqlValue(txtAPTYPE.Text) & "', APDIAG = '" & SqlValue(txtPDx.Text) & "', PROVIDER = '" & SqlValue(tmpPROV) & "',D_UPDATE = '" & SqlValue(tmpD_UPDATE) & "', STATUS_AF = '2' ", "ROWID = '" & SqlValue(tmpROWID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try

        ' Reloads the list even when the update failed, so it always shows the stored state.
        Call ShowData()

    End Sub

    Private Sub Label8_Click(sender As Object, e As System.EventArgs) Handles Label8.Click

    End Sub
End Class
