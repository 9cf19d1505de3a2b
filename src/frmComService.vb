' Records and lists community-service or special prevention services for one patient, stored as
' rows in m_community_service or m_specialpp depending on the ppspecialform flag. The patient,
' visit, provider, default date and selection results come from values declared outside this class
' (pPID, sSEQ, sPROVIDER, sDATE_SERV, gICD2, cCOMACTIVITY and others), which this form both reads
' and overwrites. Load builds both list views and fills them, and typing in txtCOMSERVICE drives a
' lookup in ListView5 that writes the chosen code back to the text box. Clicking a row in
' ListView1 loads its values into the fields and enables deletion. SaveData, cmdCOMACTIVITY_Click
' and cmdDel_Click change the tables, then clear the fields and call Showdata again.
Imports System.Globalization
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity

Public Class frmComService
    Dim tmpDateServ As String = ""
    ''' <summary>
    ''' ROWID of the row last clicked in ListView1. cmdDel_Click and the m_specialpp update branch
    ''' of SaveData use it as their key.
    ''' </summary>
    Dim tmpRowID As String = ""
    ''' <summary>
    ''' Code cell of the last row that ListView5Action looked at. It keeps its old value when no row
    ''' is selected.
    ''' </summary>
    Dim tmpCode As String = ""
    ''' <summary>
    ''' SEQ of the row last clicked in ListView1. Together with tmpComCode it is the key for the
    ''' m_community_service update branch in SaveData.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' Chooses the update branch of SaveData when True and the insert branch when False.
    ''' </summary>
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Service code of the row last clicked in ListView1. It is kept apart from txtCOMSERVICE so
    ''' the update can find the row even after the user edits the code.
    ''' </summary>
    Dim tmpComCode As String = ""

    ''' <summary>
    ''' Escape closes the lookup list from anywhere on the form. This only happens when the form
    ''' receives key events before its controls do.
    ''' </summary>
    Private Sub frmComService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If

        End Select
    End Sub

    Private Sub frmComService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same form serves both modes. The screening buttons cmdBGS and cmdBGS2 stay visible
        ' only in special mode.
        If ppspecialform = True Then
            Me.Text = "ข้อมูลการให้บริการส่งเสริมสุขภาพป้องกันโรคเฉพาะสําหรับผู้ที่มารับบริการ (Specialpp)"
            Label42.Text = "ข้อมูลการให้บริการส่งเสริมสุขภาพป้องกันโรคเฉพาะ"
        Else
            cmdBGS.Visible = False
            cmdBGS2.Visible = False
            Me.Text = "ข้อมูลการให้บริการในชุมชน (Community Service)"
            Label42.Text = "ข้อมูลการให้บริการในชุมชน"
        End If

        Dim tSEQ2 As String = ""
        Dim FoundData As Boolean = False
        Dim lRowID_tmp As String = ""

        cmdDel.Enabled = False
        ListView5.Visible = False

        ' DisplayData adds sub-items in exactly this column order, and ListView1_Click reads them
        ' by index: 0 ROWID, 1 raw DATE_SERV, 4 code, 8 SEQ. Adding or moving a column here means
        ' changing both methods. Columns of width 0 hide their data but still carry it.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            If ppspecialform = True Then
                .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            Else
                ' In community mode the place column and the agency column (below) have blank
                ' headers, and DisplayData puts empty strings in them so later indexes stay the
                ' same.
                .Columns.Add("", 100, HorizontalAlignment.Left)
            End If
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            If ppspecialform = True Then
                .Columns.Add("หน่วยงานที่ให้บริการ", 250, HorizontalAlignment.Left)
            Else
                .Columns.Add("", 100, HorizontalAlignment.Left)
            End If
            .Columns.Add("SEQ", 0, HorizontalAlignment.Left)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView5

            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)

        End With

        ListView5.View = View.Details
        ListView5.GridLines = True

        ' The list loads before the provider combo is filled, so its contents do not depend on the
        ' provider.
        Call Showdata()
        ' An empty sPROVIDER falls back to vPROVIDER_ID. The assignment is global, so later forms
        ' see it too.
        If sPROVIDER = "" Then
            sPROVIDER = vPROVIDER_ID
        End If

        ' Only providers with STATUS '1' are listed. Each shows as "code : prefix name surname"
        ' and has its provider code as the value.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With
        End If

        Me.txtPROVIDER.Text = sPROVIDER

        ' A non-empty sSEQ means a visit is open. The form then looks for this patient's row for
        ' that visit and fills the fields from it. If there is none, it uses the visit date and
        ' leaves saving enabled. With no visit, saving is turned off.
        If sSEQ <> "" Then
            If ppspecialform = True Then
                Dim ds3 As DataSet = Lc_Business.SELECT_TABLE("*", "m_specialpp", " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' ")
                If ds3.Tables(0).Rows.Count > 0 Then

                    ' The stored DATE_SERV is yyyyMMdd, and 543 is added numerically to its first
                    ' four characters before parsing. For example, 20240115 becomes 2567 & "0115"
                    ' = 25670115, which is shown as 15/01/2567. The save paths subtract 543 again.
                    txtDATE_SERV.Text = Date.ParseExact(ds3.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds3.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                    lRowID_tmp = ds3.Tables(0).Rows(0).Item("ROWID")

                    If Not IsDBNull(ds3.Tables(0).Rows(0).Item("PPSPECIAL")) Then
                        txtCOMSERVICE.Text = ds3.Tables(0).Rows(0).Item("PPSPECIAL") 'รหัส ตามหัวข้อที่ เราเลือก
                        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
                    End If


                    If Not IsDBNull(ds3.Tables(0).Rows(0).Item("PROVIDER")) Then
                        txtPROVIDER.Text = ds3.Tables(0).Rows(0).Item("PROVIDER")
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    End If


                    FoundData = True
                Else
                    ' No active row for this visit yet, so the visit's date from the caller
                    ' becomes the default service date for a new entry.
                    txtDATE_SERV.Text = sDATE_SERV
                    FoundData = False
                    cmdSave.Enabled = True
                End If
            Else
                Dim ds3 As DataSet = Lc_Business.SELECT_TABLE("*", "m_community_service", " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' ")
                If ds3.Tables(0).Rows.Count > 0 Then

                    txtDATE_SERV.Text = Date.ParseExact(ds3.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds3.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                    lRowID_tmp = ds3.Tables(0).Rows(0).Item("ROWID")

                    If Not IsDBNull(ds3.Tables(0).Rows(0).Item("COMSERVICE")) Then
                        txtCOMSERVICE.Text = ds3.Tables(0).Rows(0).Item("COMSERVICE") 'รหัส ตามหัวข้อที่ เราเลือก
                        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
                    End If
                    If Not IsDBNull(ds3.Tables(0).Rows(0).Item("PROVIDER")) Then
                        txtPROVIDER.Text = ds3.Tables(0).Rows(0).Item("PROVIDER")
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    End If
                    FoundData = True
                Else
                    txtDATE_SERV.Text = sDATE_SERV
                    FoundData = False
                    cmdSave.Enabled = True
                End If
            End If

        Else
            cmdSave.Enabled = False
        End If
        txtCOMSERVICE.Select()

        ' The caller can preset this one code through sPPSpecail. It is then filled in, with its
        ' name, after the loaded row, so it replaces any loaded code.
        If sPPSpecail = "1B0044" Then
            txtCOMSERVICE.Text = sPPSpecail
            lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
        End If
    End Sub

    ''' <summary>
    ''' Reloads ListView1 and the count label from the table for the current mode. Rows with
    ''' STATUS_AF '8' are left out, since that is how cmdDel_Click marks deletions. The newest
    ''' DATE_SERV comes first.
    ''' </summary>
    Private Sub Showdata()
        If ppspecialform = True Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
        Else
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_community_service", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per record. A null code, provider or date becomes "ไม่บันทึก"
    ''' or blank cells instead of a missing sub-item, so the column indexes stay aligned. In special
    ''' mode the record must also have SERVPLACE and PPSPLACE columns.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow = Nothing
        Dim item As ListViewItem = Nothing
        Dim strDate As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                ' The item text is sub-item 0, so ROWID is what ListView1_Click reads as
                ' SubItems(0).
                item = ListView1.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("DATE_SERV")) Then
                    item.SubItems.Add(dr("DATE_SERV"))
                    ' The raw date goes in the hidden column for later use, and the display column
                    ' gets the same date with 543 added to the year, for example 20240115 shown as
                    ' 15 ม.ค. 2567.
                    item.SubItems.Add(Date.ParseExact(dr("DATE_SERV").ToString.Substring(0, 4) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    tmpDateServ = Date.ParseExact(dr("DATE_SERV").ToString.Substring(0, 4) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("") 'columns ยังไม่ได้ให้เป็น 0 item เลยเบี้ยว       
                End If
                If ppspecialform = True Then

                    ' A SERVPLACE of "1" shows as inside the unit. Any other value, including "2",
                    ' shows as outside.
                    If dr("SERVPLACE") = "1" Then
                        item.SubItems.Add("ในหน่วยฯ")
                    Else
                        item.SubItems.Add("นอกหน่วยฯ")
                    End If

                    If Not IsDBNull(dr("PPSPECIAL")) Then
                        item.SubItems.Add(dr("PPSPECIAL"))

                        item.SubItems.Add(Lc_Business.SELECT_NAME_PPSPECIAL(dr("PPSPECIAL")))

                    Else
                        item.SubItems.Add("ไม่บันทึก")
                        item.SubItems.Add("ไม่บันทึก") 'columns ยังไม่ได้ให้เป็น 0 item เลยเบี้ยว 
                    End If
                Else
                    item.SubItems.Add("")
                    If Not IsDBNull(dr("COMSERVICE")) Then
                        item.SubItems.Add(dr("COMSERVICE"))
                        item.SubItems.Add(Lc_Business.SELECT_NAME_COMSERVICE(dr("COMSERVICE")))
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                        item.SubItems.Add("ไม่บันทึก") 'columns ยังไม่ได้ให้เป็น 0 item เลยเบี้ยว 
                    End If
                End If
                If Not IsDBNull(dr("PROVIDER")) Then
                    ' The provider code is turned into a name for display. After that, only the
                    ' provider's name is in the row, not the code.
                    item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER"))) 'ชื่อ ผู้ให้บริการ
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                If ppspecialform = True Then
                    item.SubItems.Add(Lc_Business.SELECT_NAME_HOSPITAL(dr("PPSPLACE")))
                Else
                    item.SubItems.Add("")
                End If

                ' SEQ is the last sub-item (index 8). ListView1_Click reads it into tmpSEQ.
                item.SubItems.Add(dr("SEQ"))
                ' Rows with an even index (0, 2, 4…) get a light tint to form stripes.
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.MintCream
                End If
                ' This check comes after the striping, so a row with STATUS_AF '0' is always
                ' orange, whatever its position.
                If dr("STATUS_AF") = "0" Then
                    item.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Down moves into the suggestion list and selects its first row. If the list is empty, the
    ''' error is swallowed by the empty Catch. Enter hides the list, runs the search once more and
    ''' shows the name for the exact code typed.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            ElseIf e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            ElseIf e.KeyCode = Keys.Enter Then
                ListView5.Visible = False
                Dim ds As DataSet = Nothing

                If ppspecialform = True Then
                    ' Before searching, spaces are removed and backslashes and quotes are escaped.
                    ' The text is then matched as a code prefix or as part of a description, among
                    ' active codes only. For example, "ab c" becomes "abc" and matches codes
                    ' starting with abc or descriptions containing it.
                    ds = Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%' OR PPSPECIAL_DESC LIKE '%" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                    lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
                    ' The code is upper-cased after the name lookup. The lookup therefore got the
                    ' text as typed.
                    txtCOMSERVICE.Text = txtCOMSERVICE.Text.ToUpper
                Else
                    ds = Lc_Business.SELECT_TABLE("COMSERVICE_CODE,COMSERVICE_DESC,STATUS", "l_comservice", " WHERE (COMSERVICE_CODE LIKE '" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%' OR COMSERVICE_DESC LIKE '%" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%')  AND STATUS = '1' ORDER BY COMSERVICE_CODE")
                    lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
                    txtCOMSERVICE.Text = txtCOMSERVICE.Text.ToUpper
                End If

                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayData2(ds)
                Else
                    ListView5.Items.Clear()
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any key except Enter or Escape, with non-empty text, opens the suggestion list and runs the
    ''' search again. This queries the database on every key release.
    ''' </summary>
    Private Sub txtCOMSERVICE_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMSERVICE.KeyUp
        Try
            If (Not e.KeyCode = Keys.Enter) And (Not e.KeyCode = Keys.Escape) Then
                If txtCOMSERVICE.Text.Length > 0 Then
                    ListView5.Visible = True
                    Dim ds As DataSet = Nothing

                    If ppspecialform = True Then
                        ds = Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%' OR PPSPECIAL_DESC LIKE '%" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
                    Else
                        ds = Lc_Business.SELECT_TABLE("COMSERVICE_CODE,COMSERVICE_DESC,STATUS", "l_comservice", " WHERE (COMSERVICE_CODE LIKE '" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%' OR COMSERVICE_DESC LIKE '%" & Trim(txtCOMSERVICE.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''")) & "%')  AND STATUS = '1' ORDER BY COMSERVICE_CODE")
                        lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
                    End If

                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayData2(ds)
                    Else
                        ListView5.Items.Clear()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView5 with code and description pairs for the current mode. A null field shows as
    ''' "-". The wait cursor is set at the start and reset at the end.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim dr As DataRow = Nothing
        Dim item As ListViewItem = Nothing
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If ppspecialform = True Then
                    If Not IsDBNull(dr.Item("PPSPECIAL_CODE")) Then
                        item = ListView5.Items.Add(dr("PPSPECIAL_CODE"))
                    Else
                        item = ListView5.Items.Add("-")
                    End If
                    If Not IsDBNull(dr.Item("PPSPECIAL_DESC")) Then
                        item.SubItems.Add(dr("PPSPECIAL_DESC"))
                    Else
                        item.SubItems.Add("-")
                    End If

                Else
                    If Not IsDBNull(dr.Item("COMSERVICE_CODE")) Then
                        item = ListView5.Items.Add(dr("COMSERVICE_CODE"))
                    Else
                        item = ListView5.Items.Add("-")
                    End If

                    If Not IsDBNull(dr.Item("COMSERVICE_DESC")) Then
                        item.SubItems.Add(dr("COMSERVICE_DESC"))
                    Else
                        item.SubItems.Add("-")
                    End If
                End If

                If dr("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If
            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the code of the selected ListView5 row into txtCOMSERVICE and shows its name. With
    ''' several rows selected the last one wins. With none, the previous tmpCode is written back.
    ''' </summary>
    Private Sub ListView5Action()
        Dim ArrSelectItem As Integer

        For ArrSelectItem = 0 To ListView5.SelectedItems.Count - 1


            Dim ItemSelect As ListViewItem = ListView5.SelectedItems(ArrSelectItem)
            tmpCode = ItemSelect.SubItems(0).Text

        Next
        txtCOMSERVICE.Text = tmpCode

        If ppspecialform = True Then
            lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
        Else
            lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
        End If

    End Sub

    ''' <summary>
    ''' A mouse click picks the code and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False

    End Sub

    ''' <summary>
    ''' Runs whenever the selection changes, whether an item is selected or deselected. The text box
    ''' therefore follows the highlighted row while the user moves with the arrow keys, without
    ''' closing the list.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted code and moves focus to the provider box if it is still
    ''' empty. Otherwise focus goes to the save button.
    ''' </summary>
    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False

                ' Underscores are removed before the emptiness test, so a box that holds only
                ' underscores counts as empty.
                If txtPROVIDER.Text.Replace("_", "") = "" Then
                    txtPROVIDER.Select()
                Else
                    cmdSave.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the code and provider are present and valid. It then inserts a new row, or
    ''' updates the clicked row when tmpUPDATE is set, and reloads the list. Each early Exit Sub
    ''' leaves the fields as they are so the user can correct them.
    ''' </summary>
    Private Sub SaveData()

        Dim tmpComService As String
        Dim tmpProvider As String
        Dim tmpDate_Edit As String
        Dim tmpDate_Serv As String
        Dim tmpStatus As String

        ' Underscores are removed first, so a box of only underscores is treated as having no
        ' code.
        If Me.txtCOMSERVICE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายการการรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Me.txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The code must exist in the lookup table for the current mode. If it fails, the code text
        ' is selected so the user can retype it right away.
        If ppspecialform = True Then
            If CheckPPSPECIAL(txtCOMSERVICE.Text) = False Then
                MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCOMSERVICE.Select()
                txtCOMSERVICE.SelectAll()
                Exit Sub
            End If
        Else
            If CheckCOMSERVICE(txtCOMSERVICE.Text) = False Then
                MessageBox.Show("รหัสบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCOMSERVICE.Select()
                txtCOMSERVICE.SelectAll()
                Exit Sub
            End If
        End If

        Dim ds As DataSet
        ' Both values are escaped with SqlLiteral because they are placed inside quoted SQL
        ' literals below.
        tmpComService = SqlLiteral(txtCOMSERVICE.Text.Replace("_", ""))
        tmpProvider = SqlLiteral(txtPROVIDER.Text)
        ' The update time takes the first four characters of the database time, minus 543,
        ' followed by the next ten characters of that string.
        tmpDate_Edit = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' The date is read back from the text box. Then 543 is taken from the year, for example
        ' 15/01/2567 becomes 25670115 and then 20240115, the same form as stored DATE_SERV values.
        Dim dateAdd_tmp As Date = CDate(txtDATE_SERV.Text)
        tmpDate_Serv = dateAdd_tmp.ToString("yyyyMMdd")
        tmpDate_Serv = tmpDate_Serv.ToString.Substring(0, 4) - 543 & tmpDate_Serv.ToString.Substring(4, 4)

        ' Every insert and update here writes STATUS_AF '2'.
        tmpStatus = "2"

        If tmpUPDATE = False Then
            ds = Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & tmpDate_Serv & "' AND PPSPECIAL = '" & tmpComService & "' AND STATUS_AF <> '8'")

            ' Any active m_specialpp row with this PID, date and code stops the save before
            ' anything is written.
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try

                If ppspecialform = True Then
                    Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDate_Serv & "','" & sSERVPLACE & "','" & tmpComService & "','" & vHcode & "','" & tmpProvider & "','" & tmpDate_Edit & "','" & vUSERID & "','" & tmpStatus & "'")
                    'sSERVPLACE ต้องเป็น 1 ในหน่วย 2 นอกหน่วย  
                Else
                    Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDate_Serv & "','" & tmpComService & "','" & tmpProvider & "','" & tmpDate_Edit & "','" & vUSERID & "','" & tmpStatus & "'")
                    ' In community mode, saving also sets SERVPLACE '2' on the m_service row of
                    ' the open visit sSEQ.
                    Lc_BusinessEntity.Updatem_table("m_service", " SERVPLACE = '2' ", " SEQ = '" & sSEQ & "'")
                End If
            Catch ex As Exception
            End Try

        Else
            Try

                If ppspecialform = True Then
                    Lc_BusinessEntity.Updatem_table("m_specialpp", " PPSPECIAL = '" & tmpComService & "',PROVIDER = '" & tmpProvider & "',D_UPDATE = '" & tmpDate_Edit & "', STATUS_AF = '" & tmpStatus & "' ", "ROWID = '" & tmpRowID & "'")
                Else
                    ' The row is found by the SEQ and code captured when it was clicked, not by
                    ' its ROWID. Every active row with that pair is updated.
                    Lc_BusinessEntity.Updatem_table("m_community_service", " COMSERVICE = '" & tmpComService & "',PROVIDER = '" & tmpProvider & "',D_UPDATE = '" & tmpDate_Edit & "', STATUS_AF = '" & tmpStatus & "' ", "SEQ = '" & SqlLiteral(tmpSEQ) & "' AND COMSERVICE = '" & SqlLiteral(tmpComCode) & "'")
                    Lc_BusinessEntity.Updatem_table("m_service", " SERVPLACE = '2' ", " SEQ = '" & sSEQ & "'")
                End If

                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If
        ' After either branch the code fields are cleared and the list is reloaded. This also
        ' happens when a swallowed exception meant nothing was written.
        Call ClearData()
        Call Showdata()
    End Sub

    Private Sub ClearData()
        txtCOMSERVICE.Text = ""
        lblCOMSERVICE.Text = ""
    End Sub

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by doubling backslashes and quotes. Nothing
    ''' becomes an empty string. For example, O'B\x becomes O''B\\x.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveData()
    End Sub

    ''' <summary>
    ''' Opens the code picker as a modal dialog. If it leaves a list in gICD2, one row is inserted
    ''' per listed code. Otherwise the single code in cCOMACTIVITY is put in the text box. A
    ''' provider must be set first because each inserted row takes it.
    ''' </summary>
    Private Sub cmdCOMACTIVITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOMACTIVITY.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()
            Exit Sub
        End If
        Dim frm As New frmComServiceList
        frm.ShowDialog()

        ' gICD2 is placed unchanged inside IN (...), so it must already be a valid SQL value list.
        If gICD2 <> "" Then
            If ppspecialform = True Then
                Dim ds As DataSet = Lc_Business.SELECT_TABLE("PPSPECIAL_CODE", "l_ppspecial", " WHERE PPSPECIAL_CODE IN(" & gICD2 & ") ORDER BY PPSPECIAL_CODE")

                If ds.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim lProvider As String = SqlLiteral(txtPROVIDER.Text)
                        Dim lDateUpd As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                        Dim dateAdd_tmp As Date = CDate(txtDATE_SERV.Text)
                        Dim ddd3 As String = dateAdd_tmp.ToString("yyyyMMdd")
                        ddd3 = ddd3.ToString.Substring(0, 4) - 543 & ddd3.ToString.Substring(4, 4)
                        ' This existence check has no STATUS_AF filter. A row for the same code,
                        ' date and patient that was marked '8' also blocks the insert.
                        Dim ds7 As DataSet = Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & ds.Tables(0).Rows(j).Item("PPSPECIAL_CODE") & "' AND DATE_SERV = '" & ddd3 & "' AND PID = '" & pPID & "' ")
                        If ds7.Tables(0).Rows.Count = 0 Then
                            Try
                                ' Each insert has its own Try, so one failed code does not stop
                                ' the remaining codes.
                                Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & ddd3 & "','" & sSERVPLACE & "','" & ds.Tables(0).Rows(j).Item("PPSPECIAL_CODE") & "','" & vHcode & "','" & lProvider & "','" & lDateUpd & "','" & vUSERID & "','2'")
                            Catch ex As Exception
                            End Try
                        End If

                    Next
                End If
            Else
                Dim ds As DataSet = Lc_Business.SELECT_TABLE("COMSERVICE_CODE", "l_comservice", " WHERE COMSERVICE_CODE IN(" & gICD2 & ") ORDER BY COMSERVICE_CODE")

                If ds.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim lProvider As String = SqlLiteral(txtPROVIDER.Text)
                        Dim lDateUpd As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                        Dim dateAdd_tmp As Date = CDate(txtDATE_SERV.Text)
                        Dim tmpDate_Serv2 As String = dateAdd_tmp.ToString("yyyyMMdd")
                        tmpDate_Serv2 = tmpDate_Serv2.ToString.Substring(0, 4) - 543 & tmpDate_Serv2.ToString.Substring(4, 4)
                        Dim ds7 As DataSet = Lc_Business.SELECT_TABLE(" COMSERVICE ", " m_community_service", " WHERE COMSERVICE = '" & ds.Tables(0).Rows(j).Item("COMSERVICE_CODE") & "' AND DATE_SERV = '" & tmpDate_Serv2 & "' AND PID = '" & pPID & "' ")
                        If ds7.Tables(0).Rows.Count = 0 Then
                            Try
                                Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & tmpDate_Serv2 & "','" & ds.Tables(0).Rows(j).Item("COMSERVICE_CODE") & "','" & lProvider & "','" & lDateUpd & "','" & vUSERID & "','2'")
                            Catch ex As Exception
                            End Try
                        End If

                    Next
                End If
            End If

            ' The list is reloaded only after the whole batch, so the user sees every inserted
            ' code at once.
            Call ClearData()
            Call Showdata()
        Else
            ' No batch was returned. Any single code in cCOMACTIVITY is shown for the user to
            ' save, and then cleared so it is not used again.
            If ppspecialform = True Then
                txtCOMSERVICE.Text = cCOMACTIVITY
                lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
                cCOMACTIVITY = ""
            Else
                txtCOMSERVICE.Text = cCOMACTIVITY
                lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
                cCOMACTIVITY = ""
            End If
        End If
        ' gICD2 is cleared on every path, so the next dialog starts empty.
        gICD2 = ""
    End Sub

    ''' <summary>
    ''' Loads the selected row into the fields by sub-item index, using the column order from Load
    ''' and DisplayData. It also keeps the row's ROWID, SEQ and code for the update and delete
    ''' paths.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For recno As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim ItemSelect As ListViewItem = ListView1.SelectedItems(recno)

            tmpRowID = ItemSelect.SubItems(0).Text
            tmpComCode = ItemSelect.SubItems(4).Text
            tmpSEQ = ItemSelect.SubItems(8).Text

            ' The hidden raw DATE_SERV goes through the same +543 conversion as in Load, for
            ' example 20240115 becomes 15/01/2567.
            txtDATE_SERV.Text = Date.ParseExact(ItemSelect.SubItems(1).Text.Substring(0, 4) + 543 & ItemSelect.SubItems(1).Text.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtCOMSERVICE.Text = ItemSelect.SubItems(4).Text

            If ppspecialform = True Then
                lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_PPSPECIAL(txtCOMSERVICE.Text)
            Else
                lblCOMSERVICE.Text = Lc_Business.SELECT_NAME_COMSERVICE(txtCOMSERVICE.Text)
            End If
        Next
        ' Delete is enabled only after a row has been clicked, so tmpRowID is always set when
        ' cmdDel_Click runs.
        cmdDel.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the clicked row by setting STATUS_AF to '8', which Showdata and the lookups filter
    ''' out. It also records the change in m_data_correct, tagged with the editor's CID.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim lEditor As String = Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        ' An empty CID for the current user stops the deletion before anything is written.
        If lEditor = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If
        ' The edit time uses the same year-minus-543 conversion as SaveData.
        Dim lDateEdit As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        If ppspecialform = True Then
            Dim dddA As Date = CDate(txtDATE_SERV.Text)
            Dim dateServ As String = dddA.ToString("yyyyMMdd")
            dateServ = dateServ.ToString.Substring(0, 4) - 543 & dateServ.ToString.Substring(4, 4)
            Lc_BusinessEntity.Updatem_table("m_specialpp", " STATUS_AF = '" & "8" & "', D_UPDATE = '" & lDateEdit & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")
            ' The key and value record is built with # around names and values. SqlLiteral escapes
            ' it because it is stored inside a quoted literal.
            Dim arrayString2 As String = SqlLiteral(String.Concat("{#HOSPCODE#:#", vHcode, "#,#PID#:#", pPID, "#,#DATE_SERV#:#", dateServ, "#,#PPSPACIAL#:#", txtCOMSERVICE.Text, "#,#EDITOR_CID#:#", lEditor, "#}"))
            Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','" & "SPECIALPP" & "','" & arrayString2 & "','" & lDateEdit & "','" & "1" & "'")

            ' After the delete, D_UPDATE and USER_REC are refreshed on every row of this patient
            ' and date, including the deleted one.
            Lc_BusinessEntity.Updatem_table("m_specialpp", " D_UPDATE = '" & lDateEdit & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "' AND DATE_SERV = '" & dateServ & "'")

        Else
            Dim dddA As Date = CDate(txtDATE_SERV.Text)
            Dim ddd2 As String = dddA.ToString("yyyyMMdd")
            ddd2 = ddd2.ToString.Substring(0, 4) - 543 & ddd2.ToString.Substring(4, 4)
            Dim arrayString As String = SqlLiteral(String.Concat("{#HOSPCODE#:#", vHcode, "#,#PID#:#", pPID, "#,#SEQ#:#", tmpSEQ, "#,#COMSERV#:#", txtCOMSERVICE.Text, "#,#EDITOR_CID#:#", lEditor, "#}"))
            ' In community mode the correction record is written before the status change, while
            ' in special mode it comes after. Its keys are SEQ and the code, with no date.
            Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','" & "COMMUNITY_SERVICE" & "','" & arrayString & "','" & lDateEdit & "','" & "1" & "'")
            Lc_BusinessEntity.Updatem_table("m_community_service", " STATUS_AF = '" & "8" & "', D_UPDATE = '" & lDateEdit & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")
            Lc_BusinessEntity.Updatem_table("m_community_service", " D_UPDATE = '" & lDateEdit & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "' AND DATE_SERV = '" & ddd2 & "'")
        End If

        ' Delete is disabled again until another row is clicked, because tmpRowID still names the
        ' deleted row.
        cmdDel.Enabled = False
        txtCOMSERVICE.Text = ""
        lblCOMSERVICE.Text = ""
        Call Showdata()
    End Sub

    ''' <summary>
    ''' This event fires only on a change made by the user, so setting SelectedValue in code does
    ''' not write back into txtPROVIDER.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Enter checks the typed provider code, syncs the combo and moves to save. An unknown code
    ''' shows an error and keeps focus in the box.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If Not txtPROVIDER.Text = "" Then
                If e.KeyCode = Keys.Enter Then
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        Me.cmdSave.Focus()
                    Else
                        MessageBox.Show("ไม่มีรหัสผู้ให้บริการตามที่กำหนด!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.Select()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Runs the same check when focus leaves the box, so a code that was typed but never confirmed
    ''' with Enter is still checked.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If Not txtPROVIDER.Text = "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("ไม่มีรหัสผู้ให้บริการตามที่กำหนด!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.Select()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Before opening the screening dialog, the provider is copied into the global sPROVIDER and an
    ''' open visit (sSEQ) is required. The list reloads after the dialog closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdBGS.Click

        sPROVIDER = txtPROVIDER.Text
        If sPROVIDER = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        If sSEQ = "" Then
            MessageBox.Show("ต้องมีการบันทึกบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frm As New frmScreenEldery

        frm.ShowDialog()

        Call Showdata()
    End Sub

    ''' <summary>
    ''' Same steps as the handler above, but it opens frmScreenEldery2.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles cmdBGS2.Click
        sPROVIDER = txtPROVIDER.Text
        If sPROVIDER = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If sSEQ = "" Then
            MessageBox.Show("ต้องมีการบันทึกบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frm As New frmScreenEldery2

        frm.ShowDialog()

        Call Showdata()
    End Sub


End Class
