' Edits a person's chronic-disease records. The operator finds a person by PID, HN, CID or name.
' SearchData fills the person boxes, and ShowDataPID lists that person's m_chronic rows through
' DisplayData. Clicking a row (ListView1Action) loads it into the editor and enables save and
' delete, while the add button inserts a new row for the loaded PID. Field handlers validate each
' entry on Enter or Leave and call CheckData, whose chkData flag gates saving and adding. Delete
' marks a row with STATUS_AF '8', which the listing and the duplicate check filter out, and dates
' are stored with a year 543 lower than the one typed and shown.
Imports Microsoft.Reporting.WinForms

Public Class frmChronicEdit
    ''' <summary>
    ''' CID handed to SearchData. The lookups store the raw CID column value here, and SearchData
    ''' replaces it with the decoded text once the person is loaded.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' PID read from the second subitem of the clicked ListView1 row in ListView1Action.
    ''' </summary>
    Dim tmpPID As String = ""
    ''' <summary>
    ''' Set by the Enter handler of txtCID so that txtCID_Leave does not run the same lookup a
    ''' second time.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the last CheckData run. cmdAdd_Click and cmdSave_Click refuse to write while it is
    ''' False.
    ''' </summary>
    Dim chkData As Boolean = False

    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    ''' <summary>
    ''' ROWID of the m_chronic row picked in ListView1. It is the only filter in the UPDATE
    ''' statements of cmdSave_Click and cmdDel_Click.
    ''' </summary>
    Dim tmpROWID As String = ""


    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of
    ''' lblErrorCode.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' When True, Enter in txtTYPEDISCH moves focus to cmdSave instead of cmdAdd.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Complementary flags set in Load from vICD10TH: one is "1" and the other "0". The description
    ''' box gets the text fetched with icdTHAI, and its tooltip gets the text fetched with icdTHAI2,
    ''' so the two always pass opposite flags.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    ''' <summary>
    ''' Code of the last selected ListView5 item, copied into txtCHRONIC by ListView5Action.
    ''' </summary>
    Dim tmpDiagCode As String = ""
    ''' <summary>
    ''' While False, SearchData follows up with ShowDataPID. Each search handler resets it to False
    ''' before looking a person up.
    ''' </summary>
    Dim tmpShowData As Boolean = False

    ''' <summary>
    ''' Filled by DisplayData with one table of string columns FIELD1 to FIELD13, holding one row
    ''' per listed record.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim CurrentReportDataSource As Object = New ReportDataSource


    ''' <summary>
    ''' Escape closes the code suggestion list ListView5 if it is open. Other keys pass through
    ''' untouched.
    ''' </summary>
    Private Sub frmChronicEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                Else
                End If
        End Select
    End Sub

    Private Sub frmChronicEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' vICD10TH picks the primary description language. "1" sets icdTHAI to "1" and icdTHAI2 to
        ' "0", and any other value gives the reverse.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        Label17.Text = ""
        ListView5.Visible = False
        lblErrorCode.Text = ""
        picPdx.Visible = False
        ' ListView1 gets 13 columns. ROWID, PID, HN, CID, name, birth date, age and CODE_ID have
        ' width 0, so they stay hidden but still hold values: ListView1Action reads ROWID and PID
        ' back from subitems 0 and 1. DisplayData must add subitems in exactly this order.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่พบ", 100, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานะ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ListView5 shows the code plus two description columns, in the order DESC_T then DESC_E
        ' as DisplayDataPdx fills them. Only the column that matches vICD10TH gets width 450; the
        ' other is hidden with width 0.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If

        End With
        ListView5.View = View.Details
        ListView5.GridLines = True
        ' Loads active discharge types (STATUS '1') into cboTYPEDISCH. Each entry displays as
        ' "code : description" and keeps the bare code as its value, so txtTYPEDISCH and the combo
        ' can be synced by code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("TYPEDISCH_CODE,CONCAT(TYPEDISCH_CODE,' : ',TYPEDISCH_DESC) AS TYPEDISCH_DESC", "l_typedisch ", " WHERE STATUS = '1' ORDER BY TYPEDISCH_CODE")

        ' The combo is bound only when rows come back. ClearDataCHRONIC later sets SelectedIndex
        ' to 0, which expects at least one entry.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEDISCH
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEDISCH_DESC"
                .ValueMember = "TYPEDISCH_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' vPSEARCH chooses which search box gets focus first: 1 is PID, 2 is HN, 3 is CID and 4 is
        ' name.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        ' Save and delete stay disabled until a record row is picked in ListView1.
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        ' A non-empty shared pPID preloads that person. Unlike the key handlers, this lookup has
        ' no STATUS_AF filter.
        If pPID <> "" Then
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "'")
            ' Exactly one match is needed to load the person. Several matches only show an error,
            ' and no match shows a warning and clears the person boxes.
            If ds2.Tables(0).Rows.Count = 1 Then

                tmpCID = ds2.Tables(0).Rows(0)("CID").ToString

                SearchData()
            ElseIf ds2.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearData()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Enter with a PID looks up a person whose STATUS_AF is not '8' and loads that person through
    ''' SearchData. Enter on an empty box just moves focus to txtHN, so the search boxes form a
    ''' chain: PID, HN, CID, name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Reset so that the SearchData call below also refreshes the record list.
                tmpShowData = False

                If txtPID.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then

                        ' SearchData searches by CID, so the PID hit is first turned into its
                        ' stored CID.
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as txtPID_KeyDown but keyed on HN. An empty box passes focus on to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then

                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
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
    ''' Enter (key code 13) on the CID box. Mask underscores and spaces are stripped first, and an
    ''' empty result passes focus to txtName. Otherwise the digits go through Encode before being
    ''' compared with the CID column, so stored CIDs are kept in that encoded form.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = 13 Then
                tmpShowData = False
                ' Set here so the Leave handler that fires as focus moves does not repeat the
                ' lookup.
                tmpEnter = True
                ' An untouched masked box contains only placeholders, and after stripping them it
                ' compares equal to "".
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then

                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' No person has this CID. On Yes, the person boxes are cleared and
                        ' frmPersonAdd opens modally, and the handler ends when that dialog
                        ' closes. On No, nothing changes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim _CID As String = ""
                            _CID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim SForm = New frmPersonAdd
                            SForm.ShowDialog()
                        Else
                            Exit Sub
                        End If

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the CID lookup when focus leaves txtCID and Enter has not been pressed there. The
    ''' outcomes for one, many or no matches are the same as in txtCID_KeyDown.
    ''' </summary>
    Private Sub txtCID_Leave(sender As System.Object, e As System.EventArgs) Handles txtCID.Leave

        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then

                tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim _CID As String = ""
                    _CID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim SForm = New frmPersonAdd
                    SForm.ShowDialog()

                Else
                    Exit Sub
                End If
            End If
        Else
        End If

    End Sub
    ''' <summary>
    ''' The name search runs only when the PID and CID boxes are empty and ModVariable.SearchForm is
    ''' blank. The typed name reaches frmNameSearch through the shared vName. The dialog's choice
    ''' comes back in pPID, which is then looked up like a typed PID.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                    If Not txtName.Text = "" Then
                        vName = txtName.Text
                        Dim SForm = New frmNameSearch
                        SForm.ShowDialog()
                        ' Cleared after the modal dialog closes so a later search does not reuse
                        ' this name.
                        vName = ""
                        If Not pPID = "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then

                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    Else
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same as txtName_KeyDown but driven by Enter in the surname box. Both vLname and vName are
    ''' passed to the dialog.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                    If Not txtLName.Text = "" Then

                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim SForm = New frmNameSearch
                        SForm.ShowDialog()
                        vLname = ""
                        If Not pPID = "" Then

                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then

                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared only after the lookup path above; the Exit Sub branches
                        ' leave it set.
                        pPID = ""
                    Else

                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the person whose CID equals tmpCID into the person boxes, computes the age and enables
    ''' Add. Unless tmpShowData is True, it then lists the person's chronic records. It also copies
    ''' the PID into the shared pPID, which ShowDataPID queries with, and the HID into hHID.
    ''' </summary>
    Private Sub SearchData()
        ' The person boxes are blanked before the new row fills them.
        ClearData()

        Dim ds As DataSet
        Dim predate As String = ""

        ' tmpCID holds the stored form of the CID here, so it is compared with the column as it
        ' stands.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString

            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' From here on, tmpCID holds the decoded CID as shown in the box.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString

                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then

                ' The PRENAME code is turned into its title text, which is then prefixed directly
                ' to the first name.
                predate = ds.Tables(0).Rows(0)("PRENAME").ToString
                predate = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(predate)
            Else
                predate = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = predate & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                ' SEX "1" and "2" map to the two labels. Any other code leaves txtSex unchanged.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If


            ' BIRTH is an 8-character yyyyMMdd string. Its year gets 543 added before it is parsed
            ' in the current culture; for example, "20000115" becomes "25430115". An age is shown
            ' only when the parsed date is earlier than now.
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim addyear = CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543
                Dim newdate As String = addyear & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                If CheckDate(Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim datepredate As DateTime = Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                    Dim vYear As Integer = 0
                    Dim vMonth As Integer = 0
                    Dim vDay As Integer = 0
                    Dim datetoYear As String = Nothing
                    If datepredate < Date.Now Then
                        ' Take Subtraction of Input DateTime from System.DateTime
                        ' It will give you TimeSpan object.
                        Dim diff As TimeSpan = Date.Now - datepredate
                        ' The time span is turned into a DateTime counted from 1 January of year
                        ' 1, and 1 is taken off each part. For example, a 60-day span gives 2
                        ' March of year 1, which reads as 0 years, 2 months, 1 day, because the
                        ' split uses the month lengths of year 1.
                        Dim dt As DateTime = New DateTime(diff.Ticks)

                        vYear = dt.Year - 1

                        vMonth = CInt(dt.Month - 1)

                        vDay = CInt(dt.Day - 1)

                        txtAGE.Text = vYear.ToString & " ปี " & vMonth.ToString & " เดือน " & vDay.ToString & " วัน "

                        ' The age parts are also kept as strings in the form fields tmpAge,
                        ' tmpAgeM and tmpAgeD.
                        tmpAge = vYear.ToString()
                        tmpAgeM = vMonth.ToString()
                        tmpAgeD = vDay.ToString()
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' A loaded person can now receive a new record, but save and delete wait for a row to
            ' be picked.
            cmdAdd.Enabled = True

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            If tmpShowData = False Then
                ShowDataPID()
            Else
            End If
        End If
        ' Focus moves to the diagnosis date even when no person row was found.
        txtDATE_DIAG.Select()
    End Sub
    ''' <summary>
    ''' Lists every m_chronic row of pPID not marked STATUS_AF '8', newest DATE_DIAG first. The
    ''' query joins m_person, m_home and l_chronic for names, area type and code descriptions, and
    ''' the count label is updated afterwards.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim ds As DataSet


        Dim tmpDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_DIAG,A.CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,A.TYPEDISCH,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,DESC_E,DESC_T", "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_chronic D ON(A.CHRONIC = D.CODE)", "WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_DIAG DESC,NAME,LNAME ")


        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses the #,##0 format, so 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ' With no rows, DisplayData is skipped, so the old items are cleared here instead.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If


    End Sub
    ''' <summary>
    ''' Blanks the person boxes and the error code. The record editor fields are cleared separately
    ''' by ClearDataCHRONIC.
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
    End Sub
    ''' <summary>
    ''' Blanks the record editor and resets the discharge-type combo to its first entry.
    ''' </summary>
    Private Sub ClearDataCHRONIC()
        txtDATE_DIAG.Text = ""
        txtCHRONIC.Text = ""
        txtCHRONICDESC.Text = ""
        txtHOSP_DX.Text = ""
        lblHOSP_DX.Text = ""
        txtHOSP_RX.Text = ""
        lblHOSP_RX.Text = ""
        txtDATE_DISCH.Text = ""
        txtTYPEDISCH.Text = ""
        lblErrorCode.Text = ""
        cboTYPEDISCH.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row, column by column in the order set up in Load, and
    ''' colours each item. It also builds dtRpt, a parallel table of report fields that ends up in
    ''' dsRpt. Any exception stops the loop and shows a message box titled Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpName As String = ""
        Dim dateToday As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Dim tmpBirth As String = Nothing
        Dim tmpAgeY As Integer = 0
        Dim tmpAgeM As Integer = 0
        Dim tmpAgeD As Integer = 0
        Dim tmpNo As String = ""
        ' Declared locally, so it shadows the form-level tmpCID. Decoding here never changes the
        ' value SearchData uses.
        Dim tmpCID As String = ""
        Dim tmpName2 As String = ""
        Dim tmpDateDiag As String = ""
        Dim tmpCHRONIC As String = ""
        Dim tmpDate As String

        ' Thirteen string columns, FIELD1 to FIELD13. The loop fills FIELD1 to FIELD10.
        Dim dtRpt As New DataTable
        dtRpt.Clear()
        Dim colField1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim colField2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim colField3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim colField4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim colField5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim colField6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim colField7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim colField8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim colField9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim colField10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim colField11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim colField12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim colField13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        dtRpt.Columns.Add(colField1)
        dtRpt.Columns.Add(colField2)
        dtRpt.Columns.Add(colField3)
        dtRpt.Columns.Add(colField4)
        dtRpt.Columns.Add(colField5)
        dtRpt.Columns.Add(colField6)
        dtRpt.Columns.Add(colField7)
        dtRpt.Columns.Add(colField8)
        dtRpt.Columns.Add(colField9)
        dtRpt.Columns.Add(colField10)
        dtRpt.Columns.Add(colField11)
        dtRpt.Columns.Add(colField12)
        dtRpt.Columns.Add(colField13)

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while items are added. The matching EndUpdate comes
            ' after the loop.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(i)
                ' 1-based running number for the report, so the first row gets "1".
                tmpNo = CStr(i + 1)
                Dim item As ListViewItem
                If Not IsDBNull(row("ROWID")) Then
                    item = ListView1.Items.Add(row("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If Not IsDBNull(row("PID")) Then
                    item.SubItems.Add(row("PID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("HN")) Then
                    item.SubItems.Add(row("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                ' A CID that Decode cannot handle is shown as an error marker and leaves FIELD6
                ' empty.
                If row("CID") <> "" Then
                    Try
                        tmpCID = Decode(row("CID"))
                        item.SubItems.Add(tmpCID)
                    Catch ex As Exception
                        tmpCID = ""
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    item.SubItems.Add("")
                End If

                ' The title text from PRENAME is prefixed to the decoded first name in the name
                ' column.
                If Not IsDBNull(row("PRENAME")) Then
                    tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If

                Try
                    tmpName2 = tmpName & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                    item.SubItems.Add(tmpName2)
                Catch ex As Exception
                    tmpName2 = ""
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                ' Age here uses the same ticks-to-DateTime split as SearchData and is based on the
                ' year-shifted BIRTH value.
                If IsDBNull(row("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    Dim addyear = CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543
                    Dim newdate As String = addyear & row("BIRTH").ToString.Substring(4, 4)

                    If CheckDate(Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim datepredate As DateTime = Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        If datepredate < Date.Now Then
                            ' Take Subtraction of Input DateTime from System.DateTime
                            ' It will give you TimeSpan object.
                            Dim diff As TimeSpan = Date.Now - datepredate
                            Dim dt As DateTime = New DateTime(diff.Ticks)
                            tmpAgeY = dt.Year - 1
                            tmpAgeM = dt.Month - 1
                            tmpAgeD = dt.Day - 1
                            tmpBirth = tmpAgeY.ToString() & " ปี " & tmpAgeM.ToString() & " เดือน " & tmpAgeD.ToString() & " วัน "
                        Else
                            tmpBirth = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tmpBirth)

                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If

                End If

                ' For DATE_DIAG, adding 543 to the year substring is numeric addition. For
                ' example, "20230115" gives 2566 & "0115" = "25660115", which is checked with
                ' CheckDate and shown as d MMM yyyy.
                If Not IsDBNull(row("DATE_DIAG")) Then
                    If row("DATE_DIAG") <> "" Then
                        tmpDate = (row("DATE_DIAG").ToString.Substring(0, 4) + 543) & row("DATE_DIAG").ToString.Substring(4, 4)
                        If CheckDate(Date.ParseExact(tmpDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            tmpDateDiag = Date.ParseExact((row("DATE_DIAG").ToString.Substring(0, 4) + 543) & row("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            item.SubItems.Add(tmpDateDiag)
                        Else
                            item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        tmpDateDiag = ""
                        item.SubItems.Add("-")
                    End If

                Else
                    item.SubItems.Add("-")
                End If

                ' The description follows vICD10TH: DESC_T when it is "1", otherwise DESC_E, both
                ' taken from the l_chronic join.
                If Not IsDBNull(row("CHRONIC")) Then
                    If vICD10TH = "1" Then
                        tmpCHRONIC = row("CHRONIC") & " (" & row("DESC_T") & ")"
                        item.SubItems.Add(tmpCHRONIC)
                    Else
                        tmpCHRONIC = (row("CHRONIC") & " (" & row("DESC_E") & ")")

                        item.SubItems.Add(tmpCHRONIC)
                    End If
                Else
                    tmpCHRONIC = ""

                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row("TYPEDISCH")) Then
                    item.SubItems.Add(row("TYPEDISCH"))

                Else
                    item.SubItems.Add("-")
                End If
                ' The discharge date follows the same shift-and-check path as DATE_DIAG. An empty
                ' string shows blank, and null shows "-".
                If Not IsDBNull(row("DATE_DISCH")) Then
                    If row("DATE_DISCH") <> "" Then
                        Dim addyear = CDbl(row("DATE_DISCH").ToString.Substring(0, 4)) + 543
                        Dim newdate As String = addyear & row("DATE_DISCH").ToString.Substring(4, 4)
                        If CheckDate(Date.ParseExact(newdate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            item.SubItems.Add(Date.ParseExact((row("DATE_DISCH").ToString.Substring(0, 4) + 543) & row("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        Else
                            item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        item.SubItems.Add("")
                    End If

                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(row("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is yyyyMMddHHmmss. Substring(4, 10) keeps MMddHHmmss after the
                        ' shifted year, so "20230115093000" becomes "25660115093000" before
                        ' parsing. A value that fails to parse shows blank.
                        item.SubItems.Add(Date.ParseExact((row("D_UPDATE").ToString.Substring(0, 4) + 543) & row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        item.SubItems.Add("")
                    End Try
                    ' This extra blank subitem goes under the hidden CODE_ID column.
                    item.SubItems.Add("")
                Else
                    item.SubItems.Add("")
                End If


                ''***********************************************************
                ''row colors
                ''***********************************************************
                If item.Index Mod 2 = 0 Then
                    ' Colours are applied in order, and the last match wins: even rows are
                    ' MintCream, TYPEAREA "4" is pink, TYPEDISCH other than "03" is yellow, and
                    ' STATUS_AF_X "0" is orange. For example, a row with TYPEAREA "4" and
                    ' TYPEDISCH "01" ends up yellow.
                    item.BackColor = Color.MintCream
                End If
                If Not IsDBNull(row("TYPEAREA")) Then
                    If row("TYPEAREA") = "4" Then
                        item.BackColor = Color.LightPink
                    End If
                End If


                If Not IsDBNull(row("TYPEDISCH")) Then
                    If row("TYPEDISCH") <> "03" Then
                        item.BackColor = Color.Yellow
                    End If

                Else

                End If
                ' STATUS_AF_X is the record's own STATUS_AF, aliased in the query to keep it apart
                ' from the person's STATUS_AF (STATUS_A).
                If Not IsDBNull(row("STATUS_AF_X")) Then

                    If row("STATUS_AF_X") = "0" Then
                        item.BackColor = Color.Orange
                    End If

                Else

                End If
                ' This runs on each pass. Because dtRpt is added only after the loop, dsRpt ends
                ' up holding that single table.
                dsRpt.Tables.Clear()
                Dim newRow As DataRow = dtRpt.NewRow()
                ' FIELD1 is the report heading: the unit name from vHname, with its abbreviated
                ' prefix replaced by the full wording.
                newRow("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                newRow("FIELD2") = row("PID")
                newRow("FIELD3") = tmpNo
                ' tmpDateDiag, tmpCHRONIC and tmpName2 carry this row's formatted values into the
                ' report row.
                newRow("FIELD4") = tmpDateDiag
                newRow("FIELD5") = row("HN")
                newRow("FIELD6") = tmpCID
                newRow("FIELD7") = tmpAgeY.ToString()
                newRow("FIELD8") = tmpName2
                newRow("FIELD9") = tmpCHRONIC
                newRow("FIELD10") = row("TYPEDISCH")

                dtRpt.Rows.Add(newRow)

            Next
            ' dsRpt holds the report table from here on.
            dsRpt.Tables.Add(dtRpt)

            'found the end, unlock the updates
            ListView1.EndUpdate()
        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' On Enter, a non-empty date must pass CheckDate. After its year is shifted back 543 and it is
    ''' formatted as yyyyMMdd, it must also pass CheckDateToday; for example, "15/01/2566" is
    ''' checked as "20230115". Failing either check clears the box, colours it pink and keeps focus.
    ''' An empty box goes straight to CheckData, and focus moves to the code box.
    ''' </summary>
    Private Sub txtDATE_DIAG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DIAG.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") = "" Then
                    If CheckDate(txtDATE_DIAG.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DIAG.Clear()
                        txtDATE_DIAG.BackColor = Color.LightPink
                        txtDATE_DIAG.Select()
                        Exit Sub
                    Else


                        Dim dateX As Date = CDate(txtDATE_DIAG.Text)
                        Dim y As Date

                        y = dateX.AddYears(-543)
                        If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DIAG.Clear()
                            txtDATE_DIAG.BackColor = Color.LightPink
                            txtDATE_DIAG.Select()
                            Exit Sub
                        Else

                        End If
                    End If
                End If
                CheckData()
                txtCHRONIC.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same two checks when focus leaves the box, but it does not force focus back or call
    ''' CheckData.
    ''' </summary>
    Private Sub txtDATE_DIAG_Leave(sender As System.Object, e As System.EventArgs) Handles txtDATE_DIAG.Leave
        If Not txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") = "" Then
            If CheckDate(txtDATE_DIAG.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DIAG.Clear()
                txtDATE_DIAG.BackColor = Color.LightPink
                Exit Sub
            Else


                Dim dateX As Date = CDate(txtDATE_DIAG.Text)
                Dim y As Date

                y = dateX.AddYears(-543)
                If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_DIAG.Clear()
                    txtDATE_DIAG.BackColor = Color.LightPink
                Else

                End If
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Shows the date picker. Its events below copy the picked date into txtDATE_DIAG.
    ''' </summary>
    Private Sub cmdLMP_Click(sender As System.Object, e As System.EventArgs) Handles cmdLMP.Click
        DateTimePicker2.Visible = True
    End Sub

    Private Sub DateTimePicker2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the picker writes its value into the date box and moves on to the code box.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")

        txtCHRONIC.Select()

    End Sub
    ''' <summary>
    ''' Each change is written at once as dd/MM/yyyy, formatted in the current culture.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")

    End Sub

    ''' <summary>
    ''' Escape hides the suggestions, Down moves into them with the first one selected, and Enter
    ''' resolves the typed code. Down on an empty list throws at Items(0), which the empty Catch
    ''' absorbs.
    ''' </summary>
    Private Sub txtCHRONIC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            ElseIf e.KeyCode = Keys.Down Then

                ListView5.Focus()

                ListView5.Items(0).Selected = True
            ElseIf e.KeyCode = Keys.Enter Then
                If txtCHRONIC.Text = "" Then
                    txtCHRONICDESC.Select()
                Else
                    ListView5.Visible = False
                    ' The description is fetched even for an unknown code. picPdx is shown when
                    ' l_chronic has no exact CODE match.
                    txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)

                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_chronic", " WHERE CODE = '" & SqlText(txtCHRONIC.Text) & "'  ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then

                        picPdx.Visible = False
                    Else
                        ListView5.Visible = False
                        picPdx.Visible = True
                    End If
                    Me.ToolTip1.SetToolTip(Me.txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))
                    ' The code is uppercased after the lookups, so the queries above use the text
                    ' exactly as typed.
                    txtCHRONIC.Text = txtCHRONIC.Text.ToUpper()
                    txtHOSP_DX.Select()

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After each key release with at least two characters, lists the l_chronic codes that start
    ''' with the typed text; for example, "E1" queries CODE LIKE 'E1%'. With one character or fewer,
    ''' the list is left as it was.
    ''' </summary>
    Private Sub txtCHRONIC_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyUp
        Try
            If Me.txtCHRONIC.Text.Length > 1 Then
                ListView5.Visible = True
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE CODE LIKE '" & SqlText(txtCHRONIC.Text) & "%'  ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPdx(ds)
                Else
                    ListView5.Visible = False
                    ListView5.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uppercases the code whenever focus leaves the box, so the code saved by cmdAdd or cmdSave is
    ''' in capitals.
    ''' </summary>
    Private Sub txtCHRONIC_Leave(sender As System.Object, e As System.EventArgs) Handles txtCHRONIC.Leave
        txtCHRONIC.Text = txtCHRONIC.Text.ToUpper()
    End Sub

    ''' <summary>
    ''' Fills ListView5 with code, DESC_T and DESC_E in the column order set in Load, and shows
    ''' codes with STATUS "0" in pink. When the Catch exits early, the cursor reset at the end is
    ''' skipped.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(i)
                Dim item As ListViewItem
                If Not IsDBNull(row("CODE")) Then
                    item = ListView5.Items.Add(row("CODE"))
                Else
                    item = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(row("DESC_T")) Then
                    item.SubItems.Add(row("DESC_T"))

                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("DESC_E")) Then
                    item.SubItems.Add(row("DESC_E"))

                Else
                    item.SubItems.Add("-")
                End If
                If row("STATUS") = "0" Then

                    item.BackColor = Color.LightPink

                Else

                End If

            Next  'found the end, unlock the updates
            ListView5.EndUpdate()
        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub


    ''' <summary>
    ''' Copies the selected suggestion's code into txtCHRONIC and refreshes the description and its
    ''' tooltip. With nothing selected, tmpDiagCode keeps its previous value, so the box gets the
    ''' last picked code.
    ''' </summary>
    Private Sub ListView5Action()
        For Each itmx As ListViewItem In Me.ListView5.SelectedItems
            tmpDiagCode = itmx.SubItems(0).Text

        Next

        Me.txtCHRONIC.Text = tmpDiagCode
        Me.txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
        Me.ToolTip1.SetToolTip(Me.txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))

    End Sub

    ''' <summary>
    ''' A click takes the clicked code and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Fires as the selection moves, including with the arrow keys, so txtCHRONIC tracks the
    ''' highlighted code while the list stays open. Click and Enter also close the list.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, _
         ByVal e As ListViewItemSelectionChangedEventArgs) _
         Handles ListView5.ItemSelectionChanged

        ListView5Action()

    End Sub

    ''' <summary>
    ''' Enter takes the highlighted code and closes the list, leaving focus wherever it is.
    ''' </summary>
    Private Sub ListView5_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter with an empty code and a non-blank description searches l_chronic for the text in
    ''' either description language, as '%text%'. When a code is already present, Enter just moves
    ''' on to txtHOSP_DX. Down enters the suggestion list as in txtCHRONIC_KeyDown.
    ''' </summary>
    Private Sub txtCHRONICDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONICDESC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtCHRONIC.Text = "" And Not Trim(txtCHRONICDESC.Text) = "" Then

                    ListView5.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE (DESC_ENG LIKE '%" & SqlText(txtCHRONICDESC.Text) & "%' OR DESC_THAI LIKE '%" & SqlText(txtCHRONICDESC.Text) & "%' )  ORDER BY CODE")

                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPdx(ds)
                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If

                Else

                    txtHOSP_DX.Select()
                End If
            End If
            If e.KeyCode = Keys.Down Then

                ListView5.Focus()

                ListView5.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter accepts an empty unit code, or one that passes CheckHOSP, and then shows its name from
    ''' SELECT_NAME_HOSPITAL. A non-empty code that fails is flagged pink and its name label is
    ''' cleared. CheckData runs in both cases.
    ''' </summary>
    Private Sub txtHOSP_DX_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_DX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSP_DX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_DX.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_DX.BackColor = Color.LightPink
                    lblHOSP_DX.Text = ""
                    txtHOSP_DX.Select()
                    txtHOSP_DX.SelectAll()
                Else
                    ' Light yellow (255, 255, 128) marks an accepted value, the same colour
                    ' CheckData gives a filled diagnosis date.
                    txtHOSP_DX.BackColor = Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(128)))
                    lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
                    txtHOSP_RX.Select()
                End If
                txtHOSP_RX.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Repeats the check when focus leaves, without moving focus, and always reruns CheckData.
    ''' </summary>
    Private Sub txtHOSP_DX_Leave(sender As Object, e As System.EventArgs) Handles txtHOSP_DX.Leave
        If txtHOSP_DX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_DX.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHOSP_DX.BackColor = Color.LightPink
            lblHOSP_DX.Text = ""
        Else
            txtHOSP_DX.BackColor = Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(128)))
            lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' frmHospSearch returns its pick through the shared ModVariable.vTmpHcode. That value is
    ''' cleared right after being read, so the next dialog starts from empty.
    ''' </summary>
    Private Sub cmdHospDx_Click(sender As System.Object, e As System.EventArgs) Handles cmdHospDx.Click
        Dim SForm = New frmHospSearch
        SForm.ShowDialog()
        txtHOSP_DX.Text = ModVariable.vTmpHcode
        ModVariable.vTmpHcode = ""
        lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)

    End Sub

    ''' <summary>
    ''' Same checks as txtHOSP_DX_KeyDown for the treating unit code. Afterwards focus goes to the
    ''' discharge date.
    ''' </summary>
    Private Sub txtHOSP_RX_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_RX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSP_RX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_RX.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_RX.BackColor = Color.LightPink
                    lblHOSP_RX.Text = ""
                    txtHOSP_RX.Select()
                    txtHOSP_RX.SelectAll()
                Else
                    txtHOSP_RX.BackColor = Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(128)))
                    lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
                    txtHOSP_RX.Select()
                End If
                txtDATE_DISCH.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Repeats the treating-unit check when focus leaves, and always reruns CheckData.
    ''' </summary>
    Private Sub txtHOSP_RX_Leave(sender As Object, e As System.EventArgs) Handles txtHOSP_RX.Leave
        If txtHOSP_RX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_RX.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lblHOSP_RX.Text = ""
            txtHOSP_RX.BackColor = Color.LightPink
        Else
            txtHOSP_RX.BackColor = Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(128)))
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' Same shared-variable hand-off as cmdHospDx_Click, but filling txtHOSP_RX.
    ''' </summary>
    Private Sub cmdHospRx_Click(sender As Object, e As System.EventArgs) Handles cmdHospRx.Click
        Dim SForm = New frmHospSearch
        SForm.ShowDialog()
        txtHOSP_RX.Text = ModVariable.vTmpHcode
        ModVariable.vTmpHcode = ""
        lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
    End Sub
    ''' <summary>
    ''' The discharge date gets the same CheckDate and CheckDateToday rules as the diagnosis date.
    ''' An empty box is allowed, because cmdSave_Click and cmdAdd_Click write "" for it.
    ''' </summary>
    Private Sub txtDATE_DISCH_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DISCH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") = "" Then
                    If CheckDate(txtDATE_DISCH.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DISCH.Clear()
                        txtDATE_DISCH.BackColor = Color.LightPink
                        txtDATE_DISCH.Select()
                        Exit Sub
                    Else


                        Dim dateX As Date = CDate(txtDATE_DISCH.Text)
                        Dim y As Date

                        y = dateX.AddYears(-543)
                        If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DISCH.Clear()
                            txtDATE_DISCH.BackColor = Color.LightPink
                            txtDATE_DISCH.Select()
                            Exit Sub
                        Else

                        End If
                    End If
                End If
                CheckData()
                txtTYPEDISCH.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Repeats the discharge date checks when focus leaves, without moving focus back.
    ''' </summary>
    Private Sub txtDATE_DISCH_Leave(sender As System.Object, e As System.EventArgs) Handles txtDATE_DISCH.Leave
        If Not txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") = "" Then
            If CheckDate(txtDATE_DISCH.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DISCH.Clear()
                txtDATE_DISCH.BackColor = Color.LightPink
                Exit Sub
            Else


                Dim dateX As Date = CDate(txtDATE_DISCH.Text)
                Dim y As Date

                y = dateX.AddYears(-543)
                If CheckDateToday(y.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_DISCH.Clear()
                    txtDATE_DISCH.BackColor = Color.LightPink
                Else

                End If
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Enter on the picker writes its value to the discharge date box.
    ''' </summary>
    Private Sub DateTimePicker3_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the picker writes its value and moves on to the discharge type.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")

        txtTYPEDISCH.Select()

    End Sub
    Private Sub DateTimePicker3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")

    End Sub
    ''' <summary>
    ''' Shows the discharge date picker.
    ''' </summary>
    Private Sub cndDateDisch_Click(sender As System.Object, e As System.EventArgs) Handles cndDateDisch.Click
        DateTimePicker3.Visible = True
    End Sub
    ''' <summary>
    ''' On Enter, if CheckTYPEDISCH rejects a non-empty code, a warning is shown but the handler
    ''' still goes on to CheckData. Only an exception from CheckTYPEDISCH stops here, with the text
    ''' selected. Focus then goes to cmdSave when tmpUpdate is True, otherwise to cmdAdd.
    ''' </summary>
    Private Sub txtTYPEDISCH_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDISCH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtTYPEDISCH.Text.Replace("_", "") = "" Then
                    Try
                        If CheckTYPEDISCH(txtTYPEDISCH.Text) = False Then
                            MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End If

                    Catch ex As Exception
                        txtTYPEDISCH.SelectAll()
                        Exit Sub
                    End Try

                End If
                CheckData()
                If tmpUpdate = True Then
                    cmdSave.Focus()
                Else
                    cmdAdd.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When focus leaves, a valid code is pushed into cboTYPEDISCH by value. An invalid one shows a
    ''' warning and skips CheckData.
    ''' </summary>
    Private Sub txtTYPEDISCH_Leave(sender As Object, e As System.EventArgs) Handles txtTYPEDISCH.Leave
        Try
            If CheckTYPEDISCH(txtTYPEDISCH.Text) = False Then
                MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
            End If

        Catch ex As Exception
            txtTYPEDISCH.SelectAll()
            Exit Sub

        End Try
        CheckData()
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user pick, not when code sets SelectedValue.
    ''' Because of this, CheckData's own combo sync does not bounce back into this handler.
    ''' </summary>
    Private Sub cboTYPEDISCH_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboTYPEDISCH.SelectionChangeCommitted
        txtTYPEDISCH.Text = cboTYPEDISCH.SelectedValue
        CheckData()
    End Sub
    ''' <summary>
    ''' Overwrites the selected m_chronic row (tmpROWID) with the editor values, sets STATUS_AF to
    ''' '2', and stamps D_UPDATE and USER_REC. It then clears the editor and reloads the list. It
    ''' relies on the chkData left by the last field event instead of calling CheckData itself.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        If chkData = False Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        Dim tmpDateDiag As String
        Dim tmpChronic As String
        Dim tmpDxDate As String
        Dim tmp_HOCODE_DX As String
        Dim tmp_HOCODE_RX As String
        Dim tmpDate As String
        Dim tmpADateDeath As String

        Dim datex As Date
        ' Typed dates are shifted back 543 years before storage, so "15/01/2566" is stored as
        ' "20230115".
        datex = CDate(txtDATE_DIAG.Text)
        Dim y As Date
        y = datex.AddYears(-543)
        tmpDateDiag = y.ToString("yyyyMMdd")

        ' SqlText escapes quotes in the code. The unit codes only lose their mask underscores.
        tmpChronic = SqlText(txtCHRONIC.Text)
        tmp_HOCODE_DX = txtHOSP_DX.Text.Replace("_", "")
        tmp_HOCODE_RX = txtHOSP_RX.Text.Replace("_", "")
        tmpDxDate = ""

        ' A blank discharge date stays "" in DATE_DISCH.
        If Not txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") = "" Then
            datex = CDate(txtDATE_DISCH.Text)
            y = datex.AddYears(-543)
            tmpDxDate = y.ToString("yyyyMMdd")

        End If

        ' Holds the discharge type code from txtTYPEDISCH, with mask underscores removed.
        tmpADateDeath = txtTYPEDISCH.Text.Replace("_", "")

        ' Takes MySQL_Sysdate's first four characters minus 543, followed by its next ten
        ' characters. For example, "25660115093000" gives "20230115093000".
        tmpDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_DIAG = '" & tmpDateDiag & "',CHRONIC = '" & tmpChronic & "', HOSP_DX = '" & tmp_HOCODE_DX & "',HOSP_RX = '" & tmp_HOCODE_RX & "', DATE_DISCH = '" & tmpDxDate & "',TYPEDISCH = '" & tmpADateDeath & "',D_UPDATE = '" & tmpDate & "', STATUS_AF = '2',USER_REC = '" & vUSERID & "'", "ROWID = '" & SqlText(tmpROWID) & "'")

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        ClearDataCHRONIC()
        ShowDataPID()

    End Sub
    ''' <summary>
    ''' Inserts a new m_chronic row for txtPID once CheckData passes, unless that PID already has a
    ''' row with this CHRONIC code that is not marked '8'. Unlike save, it keeps the editor fields
    ''' after the insert and only reloads the list.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click

        CheckData()
        If chkData = False Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim tmpDateDiag As String
        Dim tmpChronic As String
        Dim tmpDxDate As String
        Dim tmp_HOCODE_DX As String
        Dim tmp_HOCODE_RX As String
        Dim tmpDate As String
        Dim tmpADateDeath As String
        Dim DS3 As DataSet
        Dim datex As Date
        datex = CDate(txtDATE_DIAG.Text)
        Dim y As Date
        y = datex.AddYears(-543)
        tmpDateDiag = y.ToString("yyyyMMdd")


        tmpChronic = SqlText(txtCHRONIC.Text)
        tmp_HOCODE_DX = txtHOSP_DX.Text.Replace("_", "")
        tmp_HOCODE_RX = txtHOSP_RX.Text.Replace("_", "")
        tmpDxDate = ""

        If Not txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") = "" Then
            datex = CDate(txtDATE_DISCH.Text)
            y = datex.AddYears(-543)
            tmpDxDate = y.ToString("yyyyMMdd")
        End If
        tmpADateDeath = txtTYPEDISCH.Text.Replace("_", "")
        tmpDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' Duplicate check: a second live record with the same PID and chronic code is refused.
        DS3 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_chronic", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND CHRONIC = '" & tmpChronic & "' AND STATUS_AF <> '8'")
        If DS3.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ' The column list and the value list must stay in the same order. HOSPCODE comes from
            ' vHcode and STATUS_AF starts at '2'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & tmpDateDiag & "','" & tmpChronic & "','" & tmp_HOCODE_DX & "','" & tmp_HOCODE_RX & "','" & tmpDxDate & "','" & tmpADateDeath & "','" & tmpDate & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True

            ShowDataPID()
        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes the selected row by setting STATUS_AF to '8', which ShowDataPID and the
    ''' duplicate check skip, then logs the deletion to m_data_correct. It needs a provider CID for
    ''' vPROVIDER_ID and a Yes on the confirmation.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Dim tmpDateSERV As String
        Dim tmpErrorDesc As String
        Dim EDITOR_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        ' Without a CID for the current provider, nothing is changed, whichever button is pressed.
        If EDITOR_CID = "" Then
            MessageBox.Show("ไม่สามารถลบได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            Dim tmpDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", " STATUS_AF = '8', D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")

            ''***********************************************************
            ''Record the deletion in m_data_correct

            Dim Ddate As Date
            ' DATE_DIAG for the log is rebuilt from the editor text. It is formatted as yyyyMMdd,
            ' then the first four digits have 543 subtracted, so "25660115" gives 2023 & "0115" =
            ' "20230115".
            Ddate = CDate(txtDATE_DIAG.Text)
            tmpDateSERV = Ddate.ToString("yyyyMMdd")
            tmpDateSERV = (CDbl(tmpDateSERV.ToString.Substring(0, 4)) - 543) & tmpDateSERV.ToString.Substring(4, 4)

            ' A brace-delimited key:value text with # in place of quotes, naming HOSPCODE, PID,
            ' DATE_DIAG, CHRONIC and EDITOR_CID. The PID here comes from the shared sPID.
            tmpErrorDesc = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & sPID & "#,#DATE_DIAG#:#" & tmpDateSERV & "#,#CHRONIC#:#" & txtCHRONIC.Text & "#,#EDITOR_CID#:#" & EDITOR_CID & "#}"


            ' The log row is tagged with TABLENAME 'CHRONIC' and STATUS_AF '1', and carries the
            ' same timestamp as the delete.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','CHRONIC','" & SqlText(tmpErrorDesc) & "','" & tmpDate & "','1'")

            ''***********************************************************

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            ShowDataPID()
        End If
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list of error codes into the comma-joined ERROR_DESC texts from
    ''' l_configcheck and sets the result as the tooltip of lblErrorCode; for example, "A,B" gives
    ''' "descA,descB". An empty input exits before the tooltip line, leaving the earlier tooltip in
    ''' place.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        tmpErrorDesc2 = ""

        Dim temp As String() = Nothing


        Try
            If strVal = "" Then

                Exit Sub
            End If


            temp = strVal.Split(New Char() {CChar(",")})


            For Each s As String In temp


                ' Each code is looked up on its own, in the order it appears in the list.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(s) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpErrorDesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                Else

                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc

                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpErrorDesc

                End If
            Next

        Catch ex As Exception


        End Try
        Me.ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString)
    End Sub


    ''' <summary>
    ''' A click on a record row loads it for editing.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Loads the clicked record. It reads ROWID and PID from the hidden subitems 0 and 1 and
    ''' reloads the person through SearchData, then fills the editor from m_chronic by ROWID. It
    ''' finishes by enabling save and delete and disabling add, which puts the editor in update mode
    ''' for tmpROWID.
    ''' </summary>
    Private Sub ListView1Action()
        ' With no selection, the previous tmpROWID and tmpPID stay in effect.
        For Each itm As ListViewItem In Me.ListView1.SelectedItems
            tmpROWID = itm.SubItems(0).Text
            tmpPID = itm.SubItems(1).Text
        Next
        ' The editor is emptied first, so fields that are null in this record do not keep the
        ' previous record's values.
        ClearDataCHRONIC()
        If tmpPID <> "" Then
            txtPID.Text = tmpPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then

                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString

                    ' tmpROWID was read before this call, which can refill ListView1, so the
                    ' editor still targets the clicked row.
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        If tmpROWID <> "" Then

            Dim ds As New DataSet
            Dim dateX As Date
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_chronic", "WHERE ROWID = '" & SqlText(tmpROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_DIAG")) Then

                    ' The stored yyyyMMdd is shifted up 543 years and shown as dd/MM/yyyy, the
                    ' same form the date boxes take when typed.
                    dateX = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_DIAG").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    txtDATE_DIAG.Text = dateX.ToString("dd/MM/yyyy")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("CHRONIC")) Then
                    txtCHRONIC.Text = ds.Tables(0).Rows(0)("CHRONIC")


                    txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOSP_DX")) Then
                    txtHOSP_DX.Text = ds.Tables(0).Rows(0)("HOSP_DX")

                    lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("HOSP_RX")) Then
                    txtHOSP_RX.Text = ds.Tables(0).Rows(0)("HOSP_RX")

                    lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_DISCH")) Then
                    If ds.Tables(0).Rows(0)("DATE_DISCH") <> "" Then


                        dateX = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_DISCH").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        txtDATE_DISCH.Text = dateX.ToString("dd/MM/yyyy")
                    End If

                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("TYPEDISCH")) Then
                    txtTYPEDISCH.Text = ds.Tables(0).Rows(0)("TYPEDISCH")
                    cboTYPEDISCH.SelectedValue = txtTYPEDISCH
                End If
                ' CODE_ID holds this record's error codes. LoadValidateResult turns them into the
                ' tooltip text.
                If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                    lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                    LoadValidateResult(lblErrorCode.Text)
                End If

            End If

        End If

        ' CheckData recolours the loaded fields and sets chkData for a following save.
        CheckData()

        ' Update mode: add is off while a picked row is being edited.
        cmdAdd.Enabled = False

        cmdSave.Enabled = True
        cmdDel.Enabled = True

        txtDATE_DIAG.Select()

    End Sub
    ''' <summary>
    ''' Recomputes chkData from the three required fields: diagnosis date, chronic code and
    ''' discharge type. Each is coloured pink when empty and normal when filled, and a filled
    ''' discharge type is pushed into cboTYPEDISCH. Hospital codes and the discharge date are not
    ''' required here.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        If txtDATE_DIAG.Text.Replace("_", "").Replace("_", "") = "" Then
            txtDATE_DIAG.BackColor = Color.LightPink
            chkData = False
        Else
            txtDATE_DIAG.BackColor = Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(128)))
        End If
        If txtCHRONIC.Text = "" Then
            txtCHRONIC.BackColor = Color.LightPink
            chkData = False
        Else
            txtCHRONIC.BackColor = SystemColors.Window
        End If
        If txtTYPEDISCH.Text.Replace("_", "") = "" Then
            txtTYPEDISCH.BackColor = Color.LightPink
            chkData = False
        Else
            txtTYPEDISCH.BackColor = SystemColors.Window
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens the follow-up dialog modally.
    ''' </summary>
    Private Sub cmdChronicFU_Click(sender As System.Object, e As System.EventArgs) Handles cmdChronicFU.Click
        Dim SForm = New frmChronicAndLabFU
        SForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Nothing becomes "", and both backslashes
    ''' and single quotes are doubled, so it's\x becomes it''s\\x. Backslashes are handled first, so
    ''' the quote step adds nothing that would be doubled again.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
