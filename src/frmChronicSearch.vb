' Shows, adds, edits and deletes one person's chronic-disease records in m_chronic; the person is
' given by the shared chronicPID. Load builds the grid and the lookup lists, can prefill the edit
' fields from a diagnosis passed in through sDIAGCODE, and then fills the grid through ShowData. A
' click on a grid row loads that record into the edit fields and remembers its ROWID, which Save
' and Delete then use. The field handlers check each value and call CheckData, which sets the
' chkData flag that Save reads. Dates are stored as yyyyMMdd and shown with the year plus 543. The
' buttons at the end open other forms and pass their data through shared variables.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmChronicSearch
    ''' <summary>
    ''' icdTHAI and icdTHAI2 are set to opposite values in Load. icdTHAI picks the description
    ''' language written into txtCHRONICDESC, and icdTHAI2 picks the other language, which is shown
    ''' as that box's tooltip.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    ''' <summary>
    ''' ROWID of the last grid row the user clicked. cmdSave and cmdDel both use it in their WHERE
    ''' clause, so a row must be clicked before those buttons act on the right record.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the lblErrorCode tooltip.
    ''' The method resets it on every call.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' Decides where focus goes after Enter in txtTYPEDISCH: Save when True, Add otherwise.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Code of the last selected item in the ListView5 code popup, copied into txtCHRONIC by
    ''' ListView5Action.
    ''' </summary>
    Dim tmpDiagCode As String = ""

    ''' <summary>
    ''' Result of the last CheckData run. cmdAdd runs CheckData itself, but cmdSave only reads this
    ''' flag, so it holds whatever the field handlers last left in it.
    ''' </summary>
    Dim chkData As Boolean = False

    ''' <summary>
    ''' Escape anywhere on the form hides the code popup (ListView5) if it is open.
    ''' </summary>
    Private Sub frmChronicSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                Else
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds the two grids and the discharge-type combo, then optionally prefills a new record,
    ''' then loads the data. Save and Delete start disabled and are enabled only once a grid row is
    ''' clicked.
    ''' </summary>
    Private Sub frmChronicSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " : " & vName
        Label6.Text = ""
        Label9.Text = ""
        Label10.Text = ""


        ' Example: vICD10TH = "1" gives icdTHAI "1" and icdTHAI2 "0". Any other value swaps them.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"

        End If

        ListView5.Visible = False

        lblErrorCode.Text = ""

        picPdx.Visible = False

        ' ROWID, PID and CODE_ID have width 0, so they are hidden but still hold data.
        ' ListView1Action reads the ROWID from SubItems(0).
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่พบ", 100, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 350, HorizontalAlignment.Left)
            .Columns.Add("สถานะ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Both description columns are always filled by DisplayDataPdx. Only the one for the
        ' current language gets width 450, and the other is hidden with width 0.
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


        ' Only active discharge types (STATUS = '1') are listed, ordered by code. Each item shows
        ' "code : description" and its value is the bare code, so txtTYPEDISCH and the combo can
        ' be synced by setting SelectedValue.
        Dim Ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TYPEDISCH_CODE,CONCAT(TYPEDISCH_CODE,' : ',TYPEDISCH_DESC) AS TYPEDISCH_DESC", "l_typedisch ", " WHERE STATUS = '1' ORDER BY TYPEDISCH_CODE")
        If Ds1.Tables(0).Rows.Count > 0 Then
            With cboTYPEDISCH
                .DataSource = Ds1.Tables(0)
                .DisplayMember = "TYPEDISCH_DESC"
                .ValueMember = "TYPEDISCH_CODE"
                .SelectedIndex = 0
            End With
        End If


        ' Runs only when a diagnosis code was passed in. The service date string yyyyMMdd has 543
        ' added to its year for display, for example 20240315 becomes 15/03/2567. The discharge
        ' type is set to "03", and the treating unit defaults to the current unit vHcode.
        If sDIAGCODE <> "" Then
            txtDATE_DIAG.Text = Date.ParseExact((CDbl(sDATE_SERV.ToString.Substring(0, 4)) + 543) & sDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtCHRONIC.Text = sDIAGCODE
            txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)

            txtTYPEDISCH.Text = "03"
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text

            txtHOSP_RX.Text = vHcode
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode)
        End If

        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ' The grid loads first, then the three helper labels are filled by SearchVola.
        ShowData()
        SearchVola()
    End Sub

    ''' <summary>
    ''' Lists only records of chronicPID whose STATUS_AF is not '8', newest diagnosis first, each
    ''' joined to its l_chronic description. cmdDel sets '8', so deleted rows disappear here. With
    ''' no rows the grid is just cleared.
    ''' </summary>
    Private Sub ShowData()


        Dim strYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,ROWID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,CODE_ID,STATUS_AF,DESC_E,DESC_T", "m_chronic LEFT JOIN l_chronic ON(CHRONIC = CODE)", "WHERE PID = '" & MySqlHelper.EscapeString(chronicPID) & "' AND STATUS_AF <> '8'  ORDER BY DATE_DIAG DESC ")
        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData(Ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub


    ''' <summary>
    ''' Fills ListView1 with one item per row, in the column order set up in Load. Date columns show
    ''' the stored yyyyMMdd value with the year plus 543. A date that CheckDate rejects shows an
    ''' error text instead. Any exception stops the fill and shows a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rowData As String() = Nothing
        Dim i As Integer
        Dim Count As Integer = 0
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim y As Integer
        Dim DateBirth As String = ""
        Dim tmpWage As String = ""
        Dim tmpLMP As String = ""

        Dim strYear As String = ""
        Dim chkDiag As Boolean

        Dim tmpDiag_Date As String = ""
        Dim tmpDisch_Date As String = ""
        Dim tmp As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        Dim strFormat _
 As String = Nothing

        Dim tmpCID As String = ""
        Dim tmpDIAGCODE As String = ""
        Dim tmpDIAGDESC As String = ""

        Dim tmpCHRONIC As String = ""
        Dim tmpDATE_DIAG As Date

        Dim tmpHOSP_DX As String = ""
        Dim tmpHOSP_RX As String = ""
        Dim tmpDATE_DISCH As Date
        Dim tmpTYPEDISCH As String = ""
        Dim tmpD_UPDATE As Date
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            ' The item text is ROWID, and the subitems follow it in the column order: PID,
            ' diagnosis date, code with description, status, discharge date, update time.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                tmpCHRONIC = i + 1

                If Not IsDBNull(dr("ROWID")) Then
                    lvi = ListView1.Items.Add(dr("ROWID"))
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    lvi.SubItems.Add(dr("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DATE_DIAG")) Then
                    If dr("DATE_DIAG") <> "" Then
                        ' Example: DATE_DIAG 20231105 becomes 25661105, which is parsed and
                        ' checked with CheckDate and then shown in the d MMM yyyy pattern of the
                        ' current culture.
                        strYear = (CDbl(dr("DATE_DIAG").ToString.Substring(0, 4)) + 543) & dr("DATE_DIAG").ToString.Substring(4, 4)
                        Dim d1 As Date = Date.ParseExact(strYear, "yyyyMMdd", CultureInfo.CurrentCulture)
                        If CheckDate(d1.ToString("dd/MM/yyyy")) Then
                            Dim tmpMAX As DateTime = Date.ParseExact((CDbl(dr("DATE_DIAG").ToString.Substring(0, 4)) + 543) & dr("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                            tmpDiag_Date = tmpMAX.ToString("d MMM yyyy")
                            lvi.SubItems.Add(tmpDiag_Date)
                        Else
                            lvi.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        tmpDiag_Date = ""
                        lvi.SubItems.Add("-")
                    End If

                Else
                    lvi.SubItems.Add("-")
                End If

                ' The description comes from the joined l_chronic row in the user's language. If
                ' the code has no match, the joined description is DBNull.
                If Not IsDBNull(dr("CHRONIC")) Then
                    If vICD10TH = "1" Then
                        tmpDIAGDESC = dr("CHRONIC") & " (" & dr("DESC_T") & ")"
                        lvi.SubItems.Add(tmpDIAGDESC)

                    Else
                        tmpDIAGDESC = dr("CHRONIC") & " (" & dr("DESC_E") & ")"
                        lvi.SubItems.Add(tmpDIAGDESC)

                    End If

                Else
                    tmpDIAGDESC = ""
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(dr("TYPEDISCH")) Then
                    lvi.SubItems.Add(dr("TYPEDISCH"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' The raw stored date is parsed once to check it, and the value shown then gets
                ' the same plus-543 year shift as the diagnosis date.
                If Not IsDBNull(dr("DATE_DISCH")) Then
                    If dr("DATE_DISCH") <> "" Then
                        Dim tmpMAX As Date = Date.ParseExact(dr("DATE_DISCH"), "yyyyMMdd", CultureInfo.CurrentCulture)
                        If CheckDate(tmpMAX.ToString("dd/MM/yyyy")) Then

                            lvi.SubItems.Add(Date.ParseExact((CDbl(dr("DATE_DISCH").ToString.Substring(0, 4)) + 543) & dr("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            lvi.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        ' Substring(4, 10) keeps MMddHHmmss after the shifted year. Example:
                        ' 20240301093000 becomes 25670301093000 before parsing. A value that fails
                        ' to parse leaves this cell empty.
                        lvi.SubItems.Add(Date.ParseExact((CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        lvi.SubItems.Add("")
                    End Try
                    ' An extra empty subitem fills the hidden CODE_ID column.
                    lvi.SubItems.Add("")

                Else
                    lvi.SubItems.Add("")
                End If

                ' Rows are striped by even index. The yellow and orange rules below run later, so
                ' they override the stripe.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr("TYPEDISCH")) Then
                    ' Yellow marks any status other than "03", which is the one code for which
                    ' DateDisch leaves the discharge date empty.
                    If dr("TYPEDISCH") <> "03" Then
                        lvi.BackColor = Color.Yellow
                    Else
                    End If
                End If

                ' Orange marks STATUS_AF '0' and overrides yellow. Saving through this form always
                ' writes '2', so orange rows lose the mark once saved.
                If Not IsDBNull(dr("STATUS_AF")) Then
                    If dr("STATUS_AF") = "0" Then
                        lvi.BackColor = Color.Orange
                    Else

                    End If
                End If


            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the clicked record into the edit fields. With several rows selected, the last one
    ''' wins. The record is read again from m_chronic by ROWID, not from the grid cells, and each
    ''' column is copied only when it is not DBNull. Afterwards Add is disabled and Save and Delete
    ''' are enabled, so the form is in edit mode until one of them runs.
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvi.SubItems(0).Text
        Next

        ' The fields are cleared first, so columns that are null in this record do not keep values
        ' from the previous one.
        ClearDataCHRONIC()
        Dim ds As New DataSet

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_chronic", "WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'") 'ดึงข้อมูลมาแสดง

        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_DIAG")) Then
                txtDATE_DIAG.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_DIAG").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CHRONIC")) Then
                txtCHRONIC.Text = ds.Tables(0).Rows(0).Item("CHRONIC")
                txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HOSP_DX")) Then
                txtHOSP_DX.Text = ds.Tables(0).Rows(0).Item("HOSP_DX")
                lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HOSP_RX")) Then
                txtHOSP_RX.Text = ds.Tables(0).Rows(0).Item("HOSP_RX")
                lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_DISCH")) Then
                If ds.Tables(0).Rows(0).Item("DATE_DISCH") <> "" Then
                    ' An empty stored discharge date leaves the box blank. Otherwise the year gets
                    ' 543 added, as in the grid.
                    txtDATE_DISCH.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_DISCH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("TYPEDISCH")) Then
                txtTYPEDISCH.Text = ds.Tables(0).Rows(0).Item("TYPEDISCH")
                ' Setting SelectedValue keeps the combo in step with the code text. A code missing
                ' from the active list leaves the combo's selection unchanged.
                cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                ' CODE_ID holds a comma-separated list of check codes. Its descriptions become the
                ' label's tooltip.
                LoadValidateResult(lblErrorCode.Text)
            End If
        End If

        cmdAdd.Enabled = False
        cmdSave.Enabled = True
        cmdDel.Enabled = True

        txtDATE_DIAG.Select()
    End Sub


    ''' <summary>
    ''' Resets every edit field, the hospital name labels and the error label. The combo goes back
    ''' to its first item. This needs the combo to have data, because SelectedIndex 0 on an empty
    ''' combo throws.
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
    ''' Splits the codes on commas and looks up each one in l_configcheck. The descriptions are
    ''' joined with commas in the same order, for example "A1,B2" gives "descA,descB". An empty
    ''' input returns early and leaves the tooltip as it was. A failed lookup stops the loop
    ''' silently, and whatever was joined so far is still set as the tooltip.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim str2() As String
        Dim str As String
        Dim tmpDesc As String = ""
        tmpErrorDesc2 = ""
        Dim ds As DataSet
        If strVal = "" Then
            Exit Sub
        End If
        Try
            str2 = strVal.Split(CChar(","))
            For Each str In str2

                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(str) & "'")

                If ds.Tables(0).Rows.Count > 0 Then
                    tmpDesc = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpDesc
                End If

            Next
        Catch ex As Exception


        End Try

        ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Marks the three required fields: diagnosis date, chronic code and discharge type. An empty
    ''' one is coloured pink and clears chkData, and a filled one is given back its normal colour.
    ''' The date and type boxes are masked, so the underscore placeholders are stripped before the
    ''' empty test.
    ''' </summary>
    Private Sub CheckData()
        chkData = True


        If txtDATE_DIAG.Text.Replace("_", "").Replace("_", "") = "" Then
            txtDATE_DIAG.BackColor = Color.LightPink
            chkData = False
        Else
            txtDATE_DIAG.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        If txtCHRONIC.Text = "" Then
            txtCHRONIC.BackColor = Color.LightPink
            chkData = False
        Else
            txtCHRONIC.BackColor = System.Drawing.SystemColors.Window
        End If


        If txtTYPEDISCH.Text.Replace("_", "") = "" Then
            txtTYPEDISCH.BackColor = Color.LightPink
            chkData = False
        Else
            txtTYPEDISCH.BackColor = System.Drawing.SystemColors.Window
            ' A valid type is also pushed into the combo here, so every path that validates ends
            ' with the two controls in step.
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text

        End If
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty diagnosis date must pass CheckDate and must not be later than today.
    ''' CheckDateToday receives the date with 543 taken off the year, in yyyyMMdd form. A failure
    ''' clears the box, colours it pink and keeps focus there. Otherwise the required fields are
    ''' checked again and focus moves to the code box.
    ''' </summary>
    Private Sub txtDATE_DIAG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DIAG.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_DIAG.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DIAG.Clear()
                        txtDATE_DIAG.BackColor = Color.LightPink
                        txtDATE_DIAG.Select()
                        Exit Sub
                    Else
                        ' The implicit String-to-Date conversion uses the current culture, so the
                        ' dd/MM/yyyy text must parse under it. Example: 15/03/2567 becomes
                        ' 15/03/2024 before the today check.
                        Dim tmpD1 As Date = txtDATE_DIAG.Text
                        Dim tmpD2 As Date = tmpD1.AddYears(-543)


                        If CheckDateToday(tmpD2.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DIAG.Clear()
                            txtDATE_DIAG.BackColor = Color.LightPink
                            txtDATE_DIAG.Select()
                            Exit Sub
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
    ''' Applies the same two date checks when focus leaves the box. On failure the box is cleared
    ''' and coloured pink, but focus is not forced back.
    ''' </summary>
    Private Sub txtDATE_DIAG_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_DIAG.Leave
        If txtDATE_DIAG.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_DIAG.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DIAG.Clear()
                txtDATE_DIAG.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim tmpD1 As Date = txtDATE_DIAG.Text
                Dim tmpD2 As Date = tmpD1.AddYears(-543)


                If CheckDateToday(tmpD2.ToString("yyyyMMdd")) = False Then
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
    ''' The picker writes its value into txtDATE_DIAG as dd/MM/yyyy without any year shift, on
    ''' Enter, on every value change and when it loses focus.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then

                txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        ' Losing focus also moves the cursor on to the code box.
        txtCHRONIC.Select()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_DIAG.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Escape closes the code popup, and Down moves into the popup and selects its first item. Down
    ''' with an empty popup throws, and the catch below ignores it. Enter with a code looks up its
    ''' description and shows picPdx when the code is not in l_chronic. It also sets the tooltip to
    ''' the other-language description, upper-cases the code and moves to txtHOSP_DX. Enter with no
    ''' code moves to the description box, where a text search can be run.
    ''' </summary>
    Private Sub txtCHRONIC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyDown
        Dim Ds3 As DataSet
        Try

            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            End If


            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If

            If e.KeyCode = Keys.Enter Then
                If txtCHRONIC.Text = "" Then
                    txtCHRONICDESC.Select()
                Else
                    ListView5.Visible = False

                    txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
                    Ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_chronic", " WHERE CODE = '" & MySqlHelper.EscapeString(txtCHRONIC.Text) & "'  ORDER BY CODE")
                    If Ds3.Tables(0).Rows.Count > 0 Then
                        picPdx.Visible = False
                    Else
                        ListView5.Visible = False
                        picPdx.Visible = True
                    End If
                    ToolTip1.SetToolTip(Me.txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))

                    txtCHRONIC.Text = txtCHRONIC.Text.ToUpper

                    txtHOSP_DX.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After each key, a code longer than one character opens the popup with every l_chronic code
    ''' that starts with the typed text, in code order. With no matches the popup is hidden and
    ''' emptied. One character or none leaves the popup as it is.
    ''' </summary>
    Private Sub txtCHRONIC_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyUp
        Try
            If txtCHRONIC.Text.Length > 1 Then
                ListView5.Visible = True

                Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE CODE LIKE '" & MySqlHelper.EscapeString(txtCHRONIC.Text) & "%'  ORDER BY CODE")
                If Ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPdx(Ds)
                Else
                    ListView5.Visible = False
                    ListView5.Items.Clear()

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCHRONIC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHRONIC.Leave
        txtCHRONIC.Text = txtCHRONIC.Text.ToUpper
    End Sub


    ''' <summary>
    ''' Fills the code popup with code, Thai description and English description, using "-" for
    ''' nulls. Inactive codes (STATUS '0') are shown in pink but can still be picked. On an error a
    ''' message is shown and the method returns early, before the cursor is set back to default.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)

        Dim rowData As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer

        Dim dr As DataRow
        Dim lvi As ListViewItem
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If Not IsDBNull(dr("CODE")) Then
                    lvi = ListView5.Items.Add(dr("CODE"))
                Else
                    lvi = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(dr("DESC_T")) Then
                    lvi.SubItems.Add(dr("DESC_T"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DESC_E")) Then
                    lvi.SubItems.Add(dr("DESC_E"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If dr("STATUS") = "0" Then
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
    ''' Copies the code of the last selected popup item into txtCHRONIC and fills the description
    ''' and its tooltip in the two languages. With nothing selected, the previous tmpDiagCode is
    ''' used again.
    ''' </summary>
    Private Sub ListView5Action()
        Dim i As Integer
        For i = 0 To ListView5.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView5.SelectedItems(i)
            tmpDiagCode = lvi.SubItems(0).Text
        Next

        txtCHRONIC.Text = tmpDiagCode
        txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
        ToolTip1.SetToolTip(Me.txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))

    End Sub

    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on every selection change, so the code box follows the highlight while the user moves
    ''' through the popup with the arrow keys. Click and Enter also close the popup.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter with an empty code and some description text searches l_chronic for that text anywhere
    ''' in DESC_ENG or DESC_THAI and shows the matches in the popup. In every other case Enter moves
    ''' on to txtHOSP_DX. Down moves into the popup as in the code box.
    ''' </summary>
    Private Sub txtCHRONICDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONICDESC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCHRONIC.Text = "" And Trim(txtCHRONICDESC.Text) <> "" Then
                    ListView5.Visible = True


                    Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE (DESC_ENG LIKE '%" & MySqlHelper.EscapeString(txtCHRONICDESC.Text) & "%' OR DESC_THAI LIKE '%" & MySqlHelper.EscapeString(txtCHRONICDESC.Text) & "%' )  ORDER BY CODE")
                    If Ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPdx(Ds)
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
    ''' On Enter, a non-empty unit code that fails CheckHOSP is coloured pink, its name label is
    ''' cleared and its text is selected. A valid or empty code gets the normal colour and its name.
    ''' Focus then goes to txtHOSP_RX in both cases, and the required fields are checked again.
    ''' </summary>
    Private Sub txtHOSP_DX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_DX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSP_DX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_DX.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_DX.BackColor = Color.LightPink

                    lblHOSP_DX.Text = ""

                    txtHOSP_DX.Select()
                    txtHOSP_DX.SelectAll()
                Else
                    txtHOSP_DX.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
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
    ''' Runs the same unit-code check when focus leaves the box, without moving focus.
    ''' </summary>
    Private Sub txtHOSP_DX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOSP_DX.Leave
        If txtHOSP_DX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_DX.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHOSP_DX.BackColor = Color.LightPink

            lblHOSP_DX.Text = ""
        Else
            txtHOSP_DX.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)

        End If
        CheckData()
    End Sub


    ''' <summary>
    ''' The search dialog hands back its choice through the shared vTmpHcode. The value is reset
    ''' after reading so a later dialog does not get a stale code. Closing the dialog without a
    ''' choice leaves vTmpHcode as it was before the call.
    ''' </summary>
    Private Sub cmdHospDx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHospDx.Click
        Dim f3 As New frmHospSearch
        f3.ShowDialog()
        txtHOSP_DX.Text = vTmpHcode
        vTmpHcode = ""
        lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
    End Sub

    ''' <summary>
    ''' Same check as for the diagnosing unit, applied to the treating unit. Focus then moves on to
    ''' the discharge date.
    ''' </summary>
    Private Sub txtHOSP_RX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_RX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSP_RX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_RX.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_RX.BackColor = Color.LightPink

                    lblHOSP_RX.Text = ""
                    txtHOSP_RX.Select()
                    txtHOSP_RX.SelectAll()
                Else
                    txtHOSP_RX.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                    lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)


                    txtHOSP_RX.Select()
                End If
                txtDATE_DISCH.Select()
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtHOSP_RX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOSP_RX.Leave
        If txtHOSP_RX.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSP_RX.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            lblHOSP_RX.Text = ""
            txtHOSP_RX.BackColor = Color.LightPink
        Else
            txtHOSP_RX.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)

        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' Same dialog as for the diagnosing unit, but the result goes into the treating-unit box.
    ''' </summary>
    Private Sub cmdHospRx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHospRx.Click
        Dim f3 As New frmHospSearch
        f3.ShowDialog()
        txtHOSP_RX.Text = vTmpHcode
        vTmpHcode = ""
        lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
    End Sub

    ''' <summary>
    ''' Applies the diagnosis-date rules to the discharge date: it must be a valid date and not
    ''' later than today. On success focus moves to the discharge type. An empty date is allowed.
    ''' </summary>
    Private Sub txtDATE_DISCH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DISCH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_DISCH.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DISCH.Clear()
                        txtDATE_DISCH.BackColor = Color.LightPink
                        txtDATE_DISCH.Select()
                        Exit Sub
                    Else
                        Dim tmpD1 As Date = txtDATE_DISCH.Text
                        Dim tmpD2 As Date = tmpD1.AddYears(-543)

                        If CheckDateToday(tmpD2.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DISCH.Clear()
                            txtDATE_DISCH.BackColor = Color.LightPink
                            txtDATE_DISCH.Select()

                            Exit Sub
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
    ''' The checks run again when focus leaves the box. On failure the box is cleared and coloured
    ''' pink, but focus is not forced back.
    ''' </summary>
    Private Sub txtDATE_DISCH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_DISCH.Leave
        If txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_DISCH.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DISCH.Clear()
                txtDATE_DISCH.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim tmpD1 As Date = txtDATE_DISCH.Text
                Dim tmpD2 As Date = tmpD1.AddYears(-543)


                If CheckDateToday(tmpD2.ToString("yyyyMMdd")) = False Then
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
    ''' Like DateTimePicker2, this picker writes dd/MM/yyyy into txtDATE_DISCH with no year shift.
    ''' </summary>
    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtTYPEDISCH.Select()
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Only shows the diagnosis-date picker. Its handlers write the chosen value into the box.
    ''' </summary>
    Private Sub cmdLMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLMP.Click
        DateTimePicker2.Visible = True
    End Sub

    Private Sub cndDateDisch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cndDateDisch.Click
        DateTimePicker3.Visible = True
    End Sub


    ''' <summary>
    ''' On Enter, a non-empty type is checked with CheckTYPEDISCH. An invalid type only shows a
    ''' message and the flow still goes on. An exception from the check selects the text and stops.
    ''' DateDisch then sets or clears the discharge date to match the type, the required fields are
    ''' checked again, and focus goes to Save or Add.
    ''' </summary>
    Private Sub txtTYPEDISCH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDISCH.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                If txtTYPEDISCH.Text.Replace("_", "") <> "" Then
                    Try
                        If Not CheckTYPEDISCH(txtTYPEDISCH.Text) Then
                            MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else

                        End If

                    Catch ex As Exception
                        txtTYPEDISCH.SelectAll()
                        Exit Sub
                    End Try
                End If

                DateDisch()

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
    ''' When focus leaves the box, an invalid type shows a message and returns before the combo,
    ''' DateDisch or CheckData run. A valid type is synced to the combo and the discharge date is
    ''' updated.
    ''' </summary>
    Private Sub txtTYPEDISCH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEDISCH.Leave
        Try
            If Not CheckTYPEDISCH(txtTYPEDISCH.Text) Then
                MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
            DateDisch()
        Catch ex As Exception
            txtTYPEDISCH.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Copies the chosen combo code back to the text box, then applies the same discharge-date and
    ''' required-field rules as typing the code.
    ''' </summary>
    Private Sub cboTYPEDISCH_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEDISCH.SelectionChangeCommitted
        txtTYPEDISCH.Text = CStr(cboTYPEDISCH.SelectedValue)

        DateDisch()
        CheckData()
    End Sub

    ''' <summary>
    ''' Any type other than "03" sets the discharge date to today, and "03" clears it. The year from
    ''' MySQL_Sysdate has 543 taken off and then added back, so the box shows that year unchanged.
    ''' Example: 20240301... becomes 19810301, then 20240301, shown as 01/03/2024. This runs on
    ''' every type change, so a discharge date typed earlier is overwritten.
    ''' </summary>
    Private Sub DateDisch()
        Dim strYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        If txtTYPEDISCH.Text <> "03" Then
            txtDATE_DISCH.Text = Date.ParseExact((CDbl(strYear.ToString.Substring(0, 4)) + 543) & strYear.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Else
            txtDATE_DISCH.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Updates the record chosen in the grid (tmpROWID) with the edited values. The diagnosis date
    ''' and any discharge date have 543 taken off the year before storing. Example: 15/03/2567 is
    ''' stored as 20240315. D_UPDATE is MySQL_Sysdate with 543 taken off its year, and STATUS_AF
    ''' becomes '2'. An empty discharge date is stored as an empty string. Afterwards the form goes
    ''' back to add mode and reloads the grid.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Not chkData Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim tmpDate_Op As Date = CDate(txtDATE_DIAG.Text)
            Dim aDate_Op As String = tmpDate_Op.AddYears(-543).ToString("yyyyMMdd")

            Dim tmpCHRONIC As String = txtCHRONIC.Text
            Dim tmpHOSP_DX As String = txtHOSP_DX.Text.Replace("_", "")
            Dim tmpHOSP_RX As String = txtHOSP_RX.Text.Replace("_", "")
            Dim a1 As String = ""

            If txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") <> "" Then
                Dim tmpDate_Discharger As Date = CDate(txtDATE_DISCH.Text)
                a1 = tmpDate_Discharger.AddYears(-543).ToString("yyyyMMdd")
            End If

            Dim tmpTYPEDISCH As String = txtTYPEDISCH.Text.Replace("_", "")
            ' Example: if MySQL_Sysdate returns 25670301093000, this gives 20240301093000, the
            ' form the grid later shifts back by 543.
            Dim tmpD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)


            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_DIAG = '" + aDate_Op + "',CHRONIC = '" + MySqlHelper.EscapeString(tmpCHRONIC) + "', HOSP_DX = '" + MySqlHelper.EscapeString(tmpHOSP_DX) + "',HOSP_RX = '" + MySqlHelper.EscapeString(tmpHOSP_RX) + "', DATE_DISCH = '" + a1 + "',TYPEDISCH = '" + MySqlHelper.EscapeString(tmpTYPEDISCH) + "',D_UPDATE = '" + tmpD_UPDATE + "', STATUS_AF = '" & "2" & "',USER_REC = '" + MySqlHelper.EscapeString(vUSERID) + "'", "ROWID = '" + MySqlHelper.EscapeString(tmpROWID) + "'")

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True

            ClearDataCHRONIC()
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' Adds a record for chronicPID. It refuses when a non-deleted record with the same chronic
    ''' code already exists, so each code appears at most once among live rows for the person.
    ''' Deleted rows (STATUS_AF '8') are skipped by that check, so a deleted code can be added
    ''' again. Dates are converted as in cmdSave, and the new row is stamped with the current unit,
    ''' the user and STATUS_AF '2'.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        CheckData()
        If Not chkData Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim ds As DataSet

        Dim tmpDate_Op As Date = CDate(txtDATE_DIAG.Text)
        Dim aDate_Op As String = tmpDate_Op.AddYears(-543).ToString("yyyyMMdd")

        Dim tmpCHRONIC As String = txtCHRONIC.Text
        Dim tmpHOSP_DX As String = txtHOSP_DX.Text.Replace("_", "")
        Dim tmpHOSP_RX As String = txtHOSP_RX.Text.Replace("_", "")
        Dim a1 As String = ""

        If txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") <> "" Then
            Dim tmpDate_Discharger As Date = CDate(txtDATE_DISCH.Text)
            a1 = tmpDate_Discharger.AddYears(-543).ToString("yyyyMMdd")
        End If

        Dim tmpTYPEDISCH As String = txtTYPEDISCH.Text.Replace("_", "")
        Dim tmpD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' แอดข้อมูล

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_chronic", " WHERE PID = '" & MySqlHelper.EscapeString(chronicPID) & "' AND CHRONIC = '" & MySqlHelper.EscapeString(tmpCHRONIC) & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,USER_REC,STATUS_AF)", "'" + MySqlHelper.EscapeString(vHcode) + "','" + MySqlHelper.EscapeString(chronicPID) + "','" + aDate_Op + "','" + MySqlHelper.EscapeString(tmpCHRONIC) + "','" + MySqlHelper.EscapeString(tmpHOSP_DX) + "','" + MySqlHelper.EscapeString(tmpHOSP_RX) + "','" + a1 + "','" + MySqlHelper.EscapeString(tmpTYPEDISCH) + "','" + tmpD_UPDATE + "','" + MySqlHelper.EscapeString(vUSERID) + "','" + "2" + "'")

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True

            ClearDataCHRONIC()
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Deletion is soft: after a Yes the row at tmpROWID gets STATUS_AF '8' with a new D_UPDATE and
    ''' USER_REC, which hides it from ShowData and from the duplicate check in cmdAdd. Answering No
    ''' leaves it untouched.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If

        Dim tmpD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", " STATUS_AF = '" & "8" & "', D_UPDATE = '" + tmpD_UPDATE + "',USER_REC = '" + MySqlHelper.EscapeString(vUSERID) + "' ", "ROWID = '" + MySqlHelper.EscapeString(tmpROWID) + "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        ClearDataCHRONIC()
        ShowData()
    End Sub

    ''' <summary>
    ''' Each of these buttons sets the shared vFormChronicCheck to its own value, "1" to "8", and
    ''' then opens frmChronicCheck as a modal dialog. The value tells the dialog which button opened
    ''' it.
    ''' </summary>
    Private Sub cmdDepression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDepression.Click
        vFormChronicCheck = "1"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub cmdSpecailpp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSpecailpp.Click
        vFormChronicCheck = "2"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        vFormChronicCheck = "3"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub cmdADL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdADL.Click
        vFormChronicCheck = "4"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub cmdComservice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComservice.Click
        vFormChronicCheck = "5"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub cmdDental_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDental.Click
        vFormChronicCheck = "6"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub


    ''' <summary>
    ''' The current person is handed to the CVD form through the shared cvdPID.
    ''' </summary>
    Private Sub cmdCvdRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCvdRisk.Click
        cvdPID = chronicPID
        Dim f1 = New frmCVD
        f1.ShowDialog()
    End Sub

    Private Sub cmdLabfu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLabfu.Click
        vFormChronicCheck = "7"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        vFormChronicCheck = "8"
        Dim f3 As New frmChronicCheck
        f3.ShowDialog()
    End Sub

    ''' <summary>
    ''' Follows person to home to volunteer list for chronicPID. IFNULL turns missing links into
    ''' empty strings. The two PID columns of the home are turned into names for Label9 and Label10,
    ''' and the provider code is turned into a name for Label6. With no person row, all three labels
    ''' keep the empty text set in Load.
    ''' </summary>
    Private Sub SearchVola()

        Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(b.VHVID,'') AS VHVID,IFNULL(b.FAMILY_VOLA,'') AS FAMILY_VOLA,IFNULL(c.PROVIDER,'') AS PROVIDER ", " m_person a LEFT JOIN m_home b ON(a.HID = b.HID) LEFT JOIN n_vhid c ON(b.VHVID = c.VHID) ", " WHERE PID = '" & MySqlHelper.EscapeString(chronicPID) & "'")
        If Ds.Tables(0).Rows.Count > 0 Then
            Label9.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(Ds.Tables(0).Rows(0).Item("VHVID"))
            Label10.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(Ds.Tables(0).Rows(0).Item("FAMILY_VOLA"))
            Label6.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(Ds.Tables(0).Rows(0).Item("PROVIDER"))
        End If

    End Sub

    Private Sub cmdThaimedSelf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdThaimedSelf.Click
        Dim f1 As New frmThaiDrugBuy
        f1.ShowDialog()
    End Sub

    Private Sub cmdNSAID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNSAID.Click
        Dim f1 As New frmNSAID
        f1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmBeforeCKD for the current person only when a CID is found for its PID. The CID and
    ''' PID go through the shared starCID and starPID and are cleared once the modal dialog closes,
    ''' so later forms do not see stale values.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim tmpCID As String = ClsBusiness.Lc_Business.SELECT_CID_PID(chronicPID)
        If tmpCID = "" Then
            Exit Sub
        End If

        starCID = tmpCID
        starPID = chronicPID

        Dim f2 As New frmBeforeCKD
        f2.ShowDialog()
        starCID = ""
        starPID = ""

    End Sub

    Private Sub Label11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.Click

    End Sub
End Class
