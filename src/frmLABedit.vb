''' <summary>
''' Edits one laboratory price-list entry in table l_labprice, together with its list of allowed
''' result values in l_lab_result. Shared variables lLabType and lLabCode decide the mode. On load,
''' a non-empty lLabCode makes Showdata fill the controls. cmdSave_Click then either inserts a row,
''' generating an "L0" code when lLabType is "2", or updates the row when lLabType is "3", and after
''' an insert it switches lLabType to "3" so later saves update. A popup list, ListView2, offers
''' l_lab lookups while the code or description is typed, and the chosen row is copied back into the
''' text boxes. All SQL is built by concatenating values passed through SqlValue.
''' </summary>
Public Class frmLABedit
    ''' <summary>
    ''' Result value of the last row built by cmdOtherAdd_Click1, e.g. "0.00" for Negative or "4.00"
    ''' for the first custom entry.
    ''' </summary>
    Private tmpValue As String = ""
    ''' <summary>
    ''' Hidden result value of the row last clicked in ListView1; cmdOtherDel_Click uses it to look
    ''' for results already recorded with that value.
    ''' </summary>
    Private tmpValue2 As String = ""
    Private tmpDesc As String = ""


    ''' <summary>
    ''' Escape hides the lookup popup and leaves whatever it already copied into the text boxes.
    ''' </summary>
    Private Sub frmLABedit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView2.Visible = True Then
                    ListView2.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmLABedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView2.Visible = False
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        cmdProfile.Enabled = False
        Dim ds As DataSet
        With ListView2
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย (E)", 400, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย (T)", 400, HorizontalAlignment.Left)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        ' ROWID and result have width 0, so they are carried but hidden; cmdSave_Click reads the
        ' description and value back from subitem indexes 2 and 3.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 100, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 350, HorizontalAlignment.Left)
            .Columns.Add("result", 0, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ' Only lab groups with STATUS_AF '1' fill the combo, which shows LABGROUP and yields
        ' LABGROUP_CODE; with no such rows the combo stays unbound.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", "l_lab_type", " WHERE STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLabType
                .DataSource = ds.Tables(0)
                .DisplayMember = "LABGROUP"
                .ValueMember = "LABGROUP_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' The result-choice panel stays disabled unless result type "1" is chosen, either by
        ' Showdata or by RadioButton2.
        Panel1.Enabled = False
        ' The code box is editable only in mode "1"; mode "2" generates the code at save time, and
        ' mode "3" keeps the stored code.
        If lLabType <> "1" Then
            txtPROCEDCODE.Enabled = False
        End If
        If lLabCode <> "" Then
            Showdata()
        End If
    End Sub

    ''' <summary>
    ''' Reads the l_labprice row for lLabCode and maps each stored code back to a control state.
    ''' Columns tested with IsDBNull are treated as optional; LAB_CODE, LAB_DESC, LABFU_CODE,
    ''' LABPRICE, LABCOST, RESULT_TYPE and STATUS are assigned directly. Nothing changes when no row
    ''' matches.
    ''' </summary>
    Private Sub Showdata()
        Dim ds, ds2 As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice", " WHERE LAB_CODE = '" & SqlValue(lLabCode) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPROCEDCODE.Text = ds.Tables(0).Rows(0).Item("LAB_CODE")
            txtProcedDesc.Text = ds.Tables(0).Rows(0).Item("LAB_DESC")
            txtLABFUCODE.Text = ds.Tables(0).Rows(0).Item("LABFU_CODE")
            txtLABPRICE.Text = ds.Tables(0).Rows(0).Item("LABPRICE")
            txtLABCOST.Text = ds.Tables(0).Rows(0).Item("LABCOST")
            If IsDBNull(ds.Tables(0).Rows(0).Item("UNIT")) = False Then
                txtUNIT.Text = ds.Tables(0).Rows(0).Item("UNIT")
            End If
            ' RESULT_TYPE "0", "1" and "2" select RadioButton1, 2 and 3, the same mapping
            ' cmdSave_Click writes back; any other value leaves the radios untouched.
            If ds.Tables(0).Rows(0).Item("RESULT_TYPE") = "0" Then
                Panel1.Enabled = False
                ListView1.Items.Clear()
                RadioButton1.Checked = True
            ElseIf ds.Tables(0).Rows(0).Item("RESULT_TYPE") = "1" Then
                RadioButton2.Checked = True
                Panel1.Enabled = True
                ' Type "1" has a fixed list of choices, so its l_lab_result rows are loaded into
                ' ListView1 and the first row is selected.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlValue(lLabCode) & "'")
                If ds2.Tables(0).Rows.Count > 0 Then
                    DisplayData(ds2)
                    ListView1.Focus()
                    ListView1.Items(0).Selected = True
                Else
                    ListView1.Items.Clear()
                End If
            ElseIf ds.Tables(0).Rows(0).Item("RESULT_TYPE") = "2" Then
                Panel1.Enabled = False
                ListView1.Items.Clear()
                RadioButton3.Checked = True
            End If

            ' COLOR "1" to "5" selects optC1 to optC5; null or any other value falls back to
            ' optC0, which save writes as "0".
            If IsDBNull(ds.Tables(0).Rows(0).Item("COLOR")) = False Then
                If ds.Tables(0).Rows(0).Item("COLOR") = "1" Then
                    optC1.Checked = True
                ElseIf ds.Tables(0).Rows(0).Item("COLOR") = "2" Then
                    optC2.Checked = True
                ElseIf ds.Tables(0).Rows(0).Item("COLOR") = "3" Then
                    optC3.Checked = True
                ElseIf ds.Tables(0).Rows(0).Item("COLOR") = "4" Then
                    optC4.Checked = True
                ElseIf ds.Tables(0).Rows(0).Item("COLOR") = "5" Then
                    optC5.Checked = True
                Else
                    optC0.Checked = True
                End If
            Else
                optC0.Checked = True
            End If

            ' LABTYPE "2" marks a profile, which enables the profile button and locks Panel3; any
            ' other value, including null, is treated as a single item.
            If IsDBNull(ds.Tables(0).Rows(0).Item("LABTYPE")) = False Then
                If ds.Tables(0).Rows(0).Item("LABTYPE") = "2" Then
                    optProfile.Checked = True
                    cmdProfile.Enabled = True
                    Panel3.Enabled = False
                Else
                    optItem.Checked = True
                    cmdProfile.Enabled = False
                End If
            Else
                optItem.Checked = True
                cmdProfile.Enabled = False
            End If
            ' STATUS "0" means cancelled, matching the tmpStatus convention in cmdSave_Click.
            If ds.Tables(0).Rows(0).Item("STATUS") = "0" Then
                chkCancle.Checked = True
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("CLAIM")) = False Then
                If ds.Tables(0).Rows(0).Item("CLAIM") = "1" Then
                    ChkClaim.Checked = True
                End If
            End If
            ' CheckLabFU runs only after chk43 is set, because it does nothing while chk43 is
            ' unchecked; txtLABFUCODE was already filled above, so the found/not-found pictures
            ' reflect the stored follow-up code.
            If IsDBNull(ds.Tables(0).Rows(0).Item("SEND43")) = False Then
                If ds.Tables(0).Rows(0).Item("SEND43") = "1" Then
                    chk43.Checked = True
                    CheckLabFU()
                End If
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("CSMBS")) = False Then
                txtCSMBS.Text = ds.Tables(0).Rows(0).Item("CSMBS")
            End If
            ' SelectedValue selects the combo row whose LABGROUP_CODE equals the stored code;
            ' txtLabType keeps the raw code even when no combo row matches.
            If IsDBNull(ds.Tables(0).Rows(0).Item("LABGROUP")) = False Then
                txtLabType.Text = ds.Tables(0).Rows(0).Item("LABGROUP")
                cboLabType.SelectedValue = txtLabType.Text
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("NORMAL_VALUE")) = False Then
                txtNormalValue.Text = ds.Tables(0).Rows(0).Item("NORMAL_VALUE")
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("LAB_HOSPCOSP")) = False Then
                txtHospLabcode.Text = ds.Tables(0).Rows(0).Item("LAB_HOSPCOSP")
            End If
            ' "0" checks chkSendLab0 and any other non-null value checks chkSendLab1; null leaves
            ' both boxes as they are.
            If IsDBNull(ds.Tables(0).Rows(0).Item("LAB_SEND")) = False Then
                If ds.Tables(0).Rows(0).Item("LAB_SEND") = "0" Then
                    chkSendLab0.Checked = True
                Else
                    chkSendLab1.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from l_lab_result rows in four columns: hidden ROWID as the item text, a
    ''' 1-based order number, the description ("-" when null) and LAB_VALUE in the hidden fourth
    ''' column. BeginUpdate and EndUpdate hold back repainting during the loop. Even-indexed rows
    ''' get a MintCream band.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim temp As String() = Nothing
        Dim dr As DataRow
        Dim item As ListViewItem
        Dim tmpNo As String = ""
        Try
            Me.ListView1.Items.Clear()

            Me.ListView1.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The order number is the position, not a stored value: the third row (i = 2)
                ' shows "3".
                tmpNo = (i + 1).ToString
                item = Me.ListView1.Items.Add(dr.Item("ROWID"))
                item.SubItems.Add(tmpNo)
                If IsDBNull(dr.Item("LAB_DESC")) = False Then
                    item.SubItems.Add(dr.Item("LAB_DESC"))
                Else
                    item.SubItems.Add("-")
                End If
                item.SubItems.Add(dr.Item("LAB_VALUE"))
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Mode "1" needs a typed code. Underscores are removed before the test, so a box holding
        ' only "_" placeholder characters counts as empty.
        If lLabType = "1" Then
            If txtPROCEDCODE.Text.Replace("_", "") = "" Then
                MessageBox.Show("กรุณากำหนดรหัสการตรวจทางห้องปฏิบัติการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtProcedDesc.Select()
                Exit Sub
            End If
        End If

        If txtProcedDesc.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายละเอียดการตรวจทางห้องปฏิบัติการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtProcedDesc.Select()
            Exit Sub
        End If

        ' In modes other than "2", the save stops here when the LAB_CODE lookup below returns any
        ' row.
        If lLabType <> "2" Then
            Dim ds_check As DataSet
            ds_check = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE", " l_labprice", " WHERE LAB_CODE = '" & txtPROCEDCODE.TabIndex & "' ")
            If ds_check.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกหัตถการนี้ไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' Refreshes the found/not-found pictures for the follow-up code when chk43 is checked; the
        ' result does not block the save.
        CheckLabFU()

        ' Result types "0" and "2" have no fixed choice list, so stored l_lab_result rows for the
        ' code are deleted right away. Type "1" is rewritten after the main row is saved. With no
        ' radio checked, TYPE stays "".
        Dim [TYPE] As String = ""
        If RadioButton1.Checked = True Then
            [TYPE] = "0"
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE LAB_CODE = '" & SqlValue(txtPROCEDCODE.Text) & "'")
        ElseIf RadioButton2.Checked = True Then
            [TYPE] = "1"
        ElseIf RadioButton3.Checked = True Then
            [TYPE] = "2"
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE LAB_CODE = '" & SqlValue(txtPROCEDCODE.Text) & "'")
        End If
        Dim tmpColor As String = ""
        If optC0.Checked = True Then
            ' The integer 0 is converted implicitly to the string "0".
            tmpColor = 0
        ElseIf optC1.Checked = True Then
            tmpColor = "1"
        ElseIf optC2.Checked = True Then
            tmpColor = "2"
        ElseIf optC3.Checked = True Then
            tmpColor = "3"
        ElseIf optC4.Checked = True Then
            tmpColor = "4"
        ElseIf optC5.Checked = True Then
            tmpColor = "5"
        End If

        Dim tmpCode As String = ""

        ' Mode "2" takes the highest characters 2 to 7 among codes starting with 'L' and adds 1.
        ' For example, "L070005" yields "070005", and adding 1 converts it to the number 70006,
        ' giving "L070006". With no 'L' codes the MAX is null and "L070001" is used. Leading zeros
        ' come only from the "L0" prefix, so "L099999" is followed by "L0100000".
        If lLabType = "2" Then
            Dim ds_check As DataSet
            ds_check = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SUBSTR(LAB_CODE,2,6)) AS LAB_CODE", " l_labprice", " WHERE SUBSTR(LAB_CODE,1,1) = 'L' ")
            If IsDBNull(ds_check.Tables(0).Rows(0).Item("LAB_CODE")) = True Then
                tmpCode = "L070001"
            Else
                tmpCode = "L0" & CInt(ds_check.Tables(0).Rows(0).Item("LAB_CODE") + 1)
            End If
        Else
            tmpCode = txtPROCEDCODE.Text
        End If

        ' "1" is active and "0" cancelled, the same convention Showdata reads.
        Dim tmpStatus As String = "1"
        If chkCancle.Checked = True Then
            tmpStatus = "0"
        End If

        Dim tmpClaim As String = ""
        If ChkClaim.Checked = True Then
            tmpClaim = "1"
        Else
            tmpClaim = "0"
        End If

        Dim tmpSend43 As String = ""
        If chk43.Checked = True Then
            tmpSend43 = "1"
        Else
            tmpSend43 = "0"
        End If

        Dim tmpLabType As String = ""
        If optItem.Checked = True Then
            tmpLabType = "1"
        Else
            tmpLabType = "2"
        End If

        ' chkSendLab0 takes precedence over chkSendLab1; with neither checked, LAB_SEND is saved
        ' as "".
        Dim tmpSendLab As String = ""
        If chkSendLab0.Checked = True Then
            tmpSendLab = "0"
        Else
            If chkSendLab1.Checked = True Then
                tmpSendLab = "1"
            Else
                tmpSendLab = ""
            End If
        End If

        ' Takes the first four characters of the server sysdate string as a year, subtracts 543,
        ' and appends the next ten characters, so only the first 14 characters of the timestamp
        ' are kept.
        Dim tmpDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Any mode other than "3" inserts a new row with CHARGEITEM '07', CHARGELIST '000000' and
        ' STATUS '1'. Switching lLabType to "3" and lLabCode to the saved code makes a second Save
        ' update this same row, and it lets cmdProfile_Click and optProfile_Click proceed.
        If lLabType <> "3" Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_labprice (CHARGEITEM,CHARGELIST,LAB_CODE,LAB_DESC,LABPRICE,LABCOST,LABFU_CODE,USER_REC,D_UPDATE,STATUS,RESULT_TYPE,COLOR,UNIT,CLAIM,CSMBS,SEND43,LABTYPE,LABGROUP,NORMAL_VALUE,LAB_HOSPCOSP,LAB_SEND)", "'07','000000','" & SqlValue(tmpCode) & "','" & SqlValue(txtProcedDesc.Text) & "','" & SqlValue(txtLABPRICE.Text) & "','" & SqlValue(txtLABCOST.Text) & "','" & SqlValue(txtLABFUCODE.Text) & "','" & vUSERID & "','" & tmpDate & "','1','" & [TYPE] & "','" & tmpColor & "','" & SqlValue(txtUNIT.Text) & "','" & tmpClaim & "','" & SqlValue(txtCSMBS.Text) & "','" & tmpSend43 & "','" & tmpLabType & "','" & SqlValue(txtLabType.Text) & "','" & SqlValue(txtNormalValue.Text) & "','" & SqlValue(txtHospLabcode.Text) & "','" & tmpSendLab & "'")
            lLabType = "3"
            lLabCode = tmpCode
        Else
            ' The update is matched on lLabCode, not on the text box, and LAB_CODE is not in the
            ' SET list, so editing txtPROCEDCODE cannot rename the entry; STATUS is taken from
            ' chkCancle only here.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "NORMAL_VALUE = '" & SqlValue(txtNormalValue.Text) & "',LAB_HOSPCOSP = '" & SqlValue(txtHospLabcode.Text) & "',LAB_SEND = '" & tmpSendLab & "',LAB_DESC = '" & SqlValue(txtProcedDesc.Text) & "',LABPRICE = '" & SqlValue(txtLABPRICE.Text) & "',LABCOST = '" & SqlValue(txtLABCOST.Text) & "',UNIT = '" & SqlValue(txtUNIT.Text) & "',CLAIM = '" & tmpClaim & "',LABFU_CODE = '" & SqlValue(txtLABFUCODE.Text) & "',LABTYPE = '" & tmpLabType & "',LABGROUP = '" & SqlValue(txtLabType.Text) & "',COLOR = '" & tmpColor & "',RESULT_TYPE = '" & [TYPE] & "',CSMBS = '" & SqlValue(txtCSMBS.Text) & "',SEND43 = '" & tmpSend43 & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpDate & "',STATUS = '" & tmpStatus & "'", "LAB_CODE = '" & SqlValue(lLabCode) & "'")

        End If

        ' Type "1" replaces the whole choice list: every row for the code is deleted, then one row
        ' is inserted per ListView1 item from hidden columns 2 and 3. Old ROWIDs are not reused,
        ' and an empty list leaves no rows. Both steps are keyed by txtPROCEDCODE.Text.
        If RadioButton2.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE LAB_CODE = '" & SqlValue(txtPROCEDCODE.Text) & "'")
            For i As Integer = 0 To ListView1.Items.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'" & SqlValue(txtPROCEDCODE.Text) & "','" & SqlValue(ListView1.Items(i).SubItems(2).Text) & "','" & SqlValue(ListView1.Items(i).SubItems(3).Text) & "'")
            Next
        End If

        ' The profile button becomes usable once an entry marked as a profile has been saved.
        If optProfile.Checked = True Then
            cmdProfile.Enabled = True
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Key code 27 is Escape. Down moves into the popup and selects its first row; with an empty
    ''' popup, Items(0) throws and the empty Catch discards it. Enter on an empty code jumps to the
    ''' description, otherwise it hides the popup and fills the description through SELECT_NAME_LAB.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If e.KeyCode = 27 Then
                ListView2.Visible = False
            End If
            If e.KeyCode = Keys.Down Then
                ListView2.Focus()
                ListView2.Items(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                If txtPROCEDCODE.Text = "" Then
                    txtProcedDesc.Select()
                    Exit Sub
                Else
                    ListView2.Visible = False
                    txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(txtPROCEDCODE.Text)
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab", " WHERE (LAB_CODE LIKE '" & SqlValue(txtPROCEDCODE.Text) & "%' AND STATUS = '1'  ORDER BY LAB_CODE")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After each key release with at least two characters, the popup is shown and refilled with
    ''' active l_lab codes that start with the typed text, ordered by code; typing "CB" lists codes
    ''' beginning with "CB". Shorter text leaves the popup as it was.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            If txtPROCEDCODE.Text.Length > 1 Then
                ListView2.Visible = True
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab", " WHERE LAB_CODE LIKE '" & SqlValue(txtPROCEDCODE.Text) & "%' AND STATUS = '1'  ORDER BY LAB_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPx(ds)
                Else
                    ListView2.Items.Clear()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A description search runs only on Enter with no code typed, and it matches the text anywhere
    ''' in the English or Thai description. Down moves focus into the popup without selecting a row.
    ''' </summary>
    Private Sub txtProcedDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPROCEDCODE.Text = "" And Trim(txtProcedDesc.Text) <> "" Then
                    ListView2.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab", " WHERE (LAB_DESC LIKE '%" & SqlValue(txtProcedDesc.Text) & "%' OR LAB_DESC_THAI LIKE '%" & SqlValue(txtProcedDesc.Text) & "%' ) AND STATUS = '1'  ORDER BY LAB_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPx(ds)
                    Else
                        ListView2.Items.Clear()
                    End If
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ListView2.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the popup with code, English description and Thai description, using "-" for null, and
    ''' a wait cursor during the fill; even rows get an Ivory band.
    ''' </summary>
    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim temp As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim dr As DataRow
        Dim item As ListViewItem

        Try
            Me.ListView2.Items.Clear()

            Me.ListView2.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If IsDBNull(dr.Item("LAB_CODE")) = False Then
                    item = Me.ListView2.Items.Add(dr.Item("LAB_CODE"))
                Else
                    item = Me.ListView2.Items.Add("-")
                End If
                If IsDBNull(dr.Item("LAB_DESC")) = False Then
                    item.SubItems.Add(dr.Item("LAB_DESC"))
                Else
                    item.SubItems.Add("-")
                End If
                If IsDBNull(dr.Item("LAB_DESC_THAI")) = False Then
                    item.SubItems.Add(dr.Item("LAB_DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If
            Next
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the code and English description of the selected popup rows; with several selected
    ''' the last one wins, and with none nothing changes. Because ItemSelectionChanged calls this,
    ''' arrowing through the popup updates the text boxes as the selection moves.
    ''' </summary>
    Private Sub ListView2Action()
        Dim x As Integer = 0
        For x = 0 To ListView2.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView2.SelectedItems(x)
            txtPROCEDCODE.Text = li.SubItems(0).Text
            txtProcedDesc.Text = li.SubItems(1).Text
        Next
    End Sub

    ''' <summary>
    ''' A click commits the selection and closes the popup.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Call ListView2Action()
        ListView2.Visible = False
    End Sub

    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        Call ListView2Action()
    End Sub

    ''' <summary>
    ''' Enter commits the selection, closes the popup and moves focus to Save so a second Enter can
    ''' save.
    ''' </summary>
    Private Sub ListView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView2Action()
                ListView2.Visible = False
                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the entry fields to a blank state with prices "0.00", disables Save and clears the
    ''' first two result-type radios.
    ''' </summary>
    Private Sub ClearData()
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtLABFUCODE.Text = ""
        txtLABPRICE.Text = "0.00"
        txtLABCOST.Text = "0.00"
        txtUNIT.Text = ""
        cmdSave.Enabled = False
        chkCancle.Checked = False
        RadioButton1.Checked = False
        RadioButton2.Checked = False
    End Sub

    ''' <summary>
    ''' Adds one result choice to ListView1. The three preset radios map to fixed values: Negative
    ''' "0.00", Trace "1.00" and Positive "2.00". Free text gets a value that depends on how many
    ''' rows already exist.
    ''' </summary>
    Private Sub cmdOtherAdd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherAdd.Click
        If RadioButton6.Checked = True Then
            txtIndication.Text = "Nagative"
            tmpValue = "0.00"
            tmpDesc = "Negative"
        ElseIf RadioButton5.Checked = True Then
            txtIndication.Text = "Trace"
            tmpValue = "1.00"
            tmpDesc = "Trace"
        ElseIf RadioButton4.Checked = True Then
            txtIndication.Text = "Positive"
            tmpValue = "2.00"
            tmpDesc = "Positive"
        Else
            ' Custom entries take the row count plus 4 as their value: with no rows "4.00", and
            ' with 2 rows the loop runs j = 0 to 2 and ends on "6.00".
            tmpDesc = txtIndication.Text
            tmpValue = "3.00"
            If ListView1.Items.Count = 0 Then
                tmpValue = "4.00"
            Else
                For j As Integer = 0 To ListView1.Items.Count
                    tmpValue = (j + 4).ToString("0.00")
                Next
            End If
        End If
        ' The loop leaves iNo at Count + 1, so with 2 existing rows the new row is numbered 3.
        Dim iNo As Integer = 0
        For i As Integer = 0 To ListView1.Items.Count
            iNo = i + 1
        Next
        Dim Item As New ListViewItem
        With Item
            ' With item styling off, each subitem keeps its own BackColor, which is why all four
            ' subitems are coloured below.
            .UseItemStyleForSubItems = False
            ' New rows have no ROWID; none is needed because cmdSave_Click deletes and reinserts
            ' the whole list.
            .Text = ""
            .SubItems.Add(iNo)
            .SubItems.Add(txtIndication.Text)
            .SubItems.Add(tmpValue)
        End With
        ListView1.Items.Add(Item)

        Dim iRow As Integer
        ' Only the newly added Item is coloured, and only when its index is even, continuing the
        ' banding of the list.
        For iRow = 0 To ListView1.Items.Count - 1
            If Item.Index Mod 2 = 0 Then
                Item.BackColor = Color.Honeydew
                Item.SubItems(0).BackColor = Color.Honeydew
                Item.SubItems(1).BackColor = Color.Honeydew
                Item.SubItems(2).BackColor = Color.Honeydew
                Item.SubItems(3).BackColor = Color.Honeydew
            End If
        Next
        ' The entry box and preset radios are reset so the next click starts from a blank choice.
        txtIndication.Text = ""
        RadioButton6.Checked = False
        RadioButton5.Checked = False
        RadioButton4.Checked = False

    End Sub

    ''' <summary>
    ''' The three preset radios only pre-fill txtIndication; cmdOtherAdd_Click1 assigns their
    ''' values.
    ''' </summary>
    Private Sub RadioButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        txtIndication.Text = "Nagative"
    End Sub

    Private Sub RadioButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        txtIndication.Text = "Trace"
    End Sub

    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        txtIndication.Text = "Positive"
    End Sub

    ''' <summary>
    ''' Deletion is refused when m_lab already holds a result for this code equal to tmpValue2, the
    ''' value of the last clicked row. Selected rows are removed from the end backwards, so RemoveAt
    ''' does not shift rows not yet visited. The table changes only on the next Save.
    ''' </summary>
    Private Sub cmdOtherDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherDel.Click
        Dim ds_check As DataSet
        ds_check = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_lab", " WHERE LAB_CODE = '" & SqlValue(txtPROCEDCODE.Text) & "' AND LABRESULT = '" & SqlValue(tmpValue2) & "' ")
        If ds_check.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่ส่มารถลบได้เนื่องจากมีการบันทึกผลการตรวจนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        For i As Integer = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Selected = True Then
                ListView1.Items.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records the hidden result value of the selected row for the delete check; with several
    ''' selected, the last one wins.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim x As Integer = 0
        For x = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems(x)
            tmpValue2 = li.SubItems(3).Text
        Next
    End Sub

    ''' <summary>
    ''' Only result type "1" (RadioButton2) enables the choice panel; types "0" and "2" keep it
    ''' locked.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Panel1.Enabled = False
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Panel1.Enabled = True
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        Panel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter reformats the price to two decimals, e.g. "12.5" becomes "12.50" and ".5" becomes
    ''' "0.50", then moves to the cost box. Text that CDbl rejects shows a message and stays
    ''' selected for retyping.
    ''' </summary>
    Private Sub txtLABPRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABPRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtLABPRICE.Text = CDbl(txtLABPRICE.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABPRICE.SelectAll()
                    Exit Sub
                End Try
                txtLABCOST.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box applies the same formatting, so a mouse exit also normalises the price;
    ''' invalid text is left as typed after the message.
    ''' </summary>
    Private Sub txtLABPRICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABPRICE.Leave
        Try
            txtLABPRICE.Text = CDbl(txtLABPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABPRICE.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same formatting as the price box, but a valid Enter keeps focus here.
    ''' </summary>
    Private Sub txtLABCOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABCOST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtLABCOST.Text = CDbl(txtLABCOST.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABCOST.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtLABCOST_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABCOST.Leave
        Try
            txtLABCOST.Text = CDbl(txtLABCOST.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCOST.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The search dialog returns its choice through the shared pROWID. Clearing it after use stops
    ''' a later cancelled search from reapplying the old value.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim i As New frmSearchNhso7
        i.ShowDialog()
        If pROWID <> "" Then
            txtCSMBS.Text = pROWID
            pROWID = ""
        End If
    End Sub

    ''' <summary>
    ''' Profile editing needs the saved row (mode "3"); lLabName passes the current description to
    ''' frmLabProfile.
    ''' </summary>
    Private Sub cmdProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProfile.Click
        If lLabType <> "3" Then
            MessageBox.Show("บันทึกข้อมูล LAB ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        lLabName = txtProcedDesc.Text
        Dim i As New frmLabProfile
        i.ShowDialog()
    End Sub

    ''' <summary>
    ''' Switching back to a single item unlocks Panel3 and disables profile editing.
    ''' </summary>
    Private Sub optItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.Click
        Panel3.Enabled = True
        cmdProfile.Enabled = False
    End Sub

    ''' <summary>
    ''' Until the entry has been saved, choosing Profile changes only the radio state; the button is
    ''' enabled after the save.
    ''' </summary>
    Private Sub optProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optProfile.Click
        If lLabType = "3" Then
            Panel3.Enabled = False
            cmdProfile.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not when Showdata sets SelectedValue.
    ''' txtLabType therefore holds the LABGROUP_CODE that save writes to LABGROUP.
    ''' </summary>
    Private Sub cboLabType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabType.SelectionChangeCommitted
        txtLabType.Text = cboLabType.SelectedValue
    End Sub

    ''' <summary>
    ''' When chk43 is checked, looks up txtLABFUCODE in l_lab and shows PictureBox1 if it exists or
    ''' PictureBox2 if not. With chk43 unchecked, both pictures keep their current state.
    ''' </summary>
    Private Sub CheckLabFU()
        If chk43.Checked = True Then
            Dim ds_fk As DataSet
            ds_fk = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE", " l_lab ", " WHERE LAB_CODE = '" & SqlValue(txtLABFUCODE.Text) & "' ")
            If ds_fk.Tables(0).Rows.Count > 0 Then
                PictureBox1.Visible = True
                PictureBox2.Visible = False
            Else
                PictureBox1.Visible = False
                PictureBox2.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString so it can sit inside a single-quoted SQL
    ''' literal; Nothing becomes "", so callers always get a string.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

End Class
