' Handles diagnosis entry and drug-name lookup on the service form. ICD10 codes are picked from
' ListView6 or from the modal frmICD10Select, which hands its choice back through the shared field
' sDIAGCODE. Each picked code is checked against l_icd10 for the enabled code sets and the
' patient's sex and age. Secondary diagnoses pass the checks in cmdDiagAdd_Click before they
' become rows of ListView2. Past diagnoses come in through frmDiagHx using the shared fields pPID,
' gICD2 and hxSEQ, which are cleared once they have been read.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "ค้นหา ICD10 และกำหนด ICD10"
    ''' <summary>
    ''' เลือกรหัส ICD10 ในตาราง
    ''' </summary>
    Private Sub Listview6Action()
        ' When several rows are selected, each pass overwrites tmpDiagcode, so the code in the
        ' last selected row wins. With no selection, tmpDiagcode keeps its earlier value and that
        ' value is written back into txtSDx.
        For i As Integer = 0 To ListView6.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView6.SelectedItems(i)
            tmpDiagcode = item.SubItems(0).Text
        Next
        txtSDx.Text = tmpDiagcode
        ' The description is looked up from whatever code now sits in txtSDx, with icdTHAI passed
        ' through to SELECT_NAME_ICD10.
        txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
    End Sub

    ''' <summary>
    ''' A mouse click applies the selection and closes the list in one step.
    ''' </summary>
    Private Sub Listview6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView6.Click
        Listview6Action()
        ListView6.Visible = False
    End Sub

    ''' <summary>
    ''' This event is raised for both selecting and deselecting, so the fields follow the highlight
    ''' while the list stays open.
    ''' </summary>
    Private Sub Listview6_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView6.ItemSelectionChanged
        Listview6Action()
    End Sub

    Private Sub Listview6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView6.KeyDown
        Try
            ' Enter confirms the highlighted code and sends focus on to the diagnosis type, the
            ' next field in the entry sequence.
            If e.KeyCode = Keys.Enter Then
                Listview6Action()
                ListView6.Visible = False
                txtDIAGTYPE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDIAGTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDIAGTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only types 2 to 5 are accepted here; 1 and any other text are rejected and the
                ' text is selected so it can be retyped.
                If txtDIAGTYPE.Text <> "2" And txtDIAGTYPE.Text <> "3" And txtDIAGTYPE.Text <> "4" And txtDIAGTYPE.Text <> "5" Then
                    MessageBox.Show("ประเภทการวินิจฉัยไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDIAGTYPE.SelectAll()
                    Exit Sub
                End If
                ' Keeps the combo box showing the same type as the typed value before focus moves
                ' to the add button.
                cboDIAGTYPE.SelectedValue = txtDIAGTYPE.Text
                cmdDiagAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboDIAGTYPE_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboDIAGTYPE.SelectionChangeCommitted
        ' This is the reverse of the sync in txtDIAGTYPE_KeyDown; the Object SelectedValue is
        ' converted to the textbox's string.
        txtDIAGTYPE.Text = cboDIAGTYPE.SelectedValue
    End Sub

    Private Sub cmdDiagAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdDiagAdd.Click
        ' The checks run in this order and stop at the first failure: patient, primary code,
        ' secondary code, secondary different from primary, valid description, diagnosis type, and
        ' no duplicate in ListView2.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้รับบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPID.Select()
            Exit Sub
        End If
        If txtPDx.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัสการวินิจฉัยหลักก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPDx.Select()
            Exit Sub
        End If
        If txtSDx.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัสการวินิจฉัยรองก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSDx.Select()
            Exit Sub
        End If
        If txtSDx.Text = txtPDx.Text Then
            MessageBox.Show("กำหนดรหัสการวินิจฉัยรองซ้ำการวินิจฉัยหลัก!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSDx.SelectAll()
            Exit Sub
        End If
        ' A description of "xxx" blocks the add and switches TabControl1 to page 1 so the code can
        ' be corrected.
        If txtSdxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtSDx.Select()
            Exit Sub
        End If
        ' Underscores are removed before the empty test, so a field holding only "_" characters
        ' counts as not filled in.
        If txtDIAGTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการวินิจฉัยก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDIAGTYPE.SelectAll()
            Exit Sub
        End If
        ' Duplicates are found by comparing the code column (item Text) of every existing row.
        For i As Integer = 0 To ListView2.Items.Count - 1
            If ListView2.Items(i).Text = txtSDx.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSDx.SelectAll()
                Exit Sub
            End If
        Next
        Dim item As New ListViewItem
        With item
            ' This must be False, or the per-subitem BackColor values set below would be ignored
            ' in favour of the item's style.
            .UseItemStyleForSubItems = False
            ' Column layout: 0 code, 1 type, 2 "type:type name", 3 code description, 4 provider
            ' code, 5 clinic code, 6 provider name, 7 clinic name. Indexes 0 to 7 are used for
            ' colouring below.
            .Text = txtSDx.Text
            .SubItems.Add(txtDIAGTYPE.Text)
            .SubItems.Add(txtDIAGTYPE.Text & ":" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(txtDIAGTYPE.Text))
            .SubItems.Add(txtSdxDesc.Text)
            .SubItems.Add(txtPROVIDER.Text)
            .SubItems.Add(txtCLINIC.Text)
            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))

            ListView2.Items.Add(item)
        End With
        ' Only the newly added item is coloured. It gets Honeydew when its index is even, for
        ' example rows 0 and 2 but not 1, which gives alternating row shading.
        For i As Integer = 0 To ListView2.Items.Count - 1
            If item.Index Mod 2 = 0 Then
                item.BackColor = Color.Honeydew
                item.SubItems(0).BackColor = Color.Honeydew
                item.SubItems(1).BackColor = Color.Honeydew
                item.SubItems(2).BackColor = Color.Honeydew
                item.SubItems(3).BackColor = Color.Honeydew
                item.SubItems(4).BackColor = Color.Honeydew
                item.SubItems(5).BackColor = Color.Honeydew
                item.SubItems(6).BackColor = Color.Honeydew
                item.SubItems(7).BackColor = Color.Honeydew
            End If
        Next

        ' Clears the secondary-code inputs and puts focus back on txtSDx so the next code can be
        ' entered at once.
        txtSDx.Text = ""
        txtSdxDesc.Text = ""
        txtDIAGTYPE.Text = ""
        cboDIAGTYPE.SelectedIndex = 0
        txtSDx.Select()
    End Sub

    Private Sub cmdDiagDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDiagDel.Click
        ' Walks backwards so that RemoveAt does not shift rows that have not been visited yet,
        ' which lets several selected rows be removed in one pass.
        For i As Integer = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items(i).Selected = True Then
                ListView2.Items.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub cmdPDx_Click(sender As System.Object, e As System.EventArgs) Handles cmdPDx.Click
        sPDx = True
        Dim pdx As New frmICD10Select
        pdx.ShowDialog()
        sPDx = False
        ' An empty sDIAGCODE means the dialog returned no code, and the fields are left unchanged.
        If sDIAGCODE <> "" Then
            txtPDx.Text = sDIAGCODE

            Dim Strwho As String = ""
            Dim Str10TM As String = ""
            Dim Where10TMD As String = ""
            Dim tmpAgeW As String = ""

            Dim tmPSex2 As String = ""
            ' tmpSex "1" maps to "F" and "2" maps to "M". The query uses SEX <> this value, so for
            ' tmpSex "1" any code whose SEX column is 'F' is not found.
            If tmpSex = "1" Then
                tmPSex2 = "F"
            ElseIf tmpSex = "2" Then
                tmPSex2 = "M"
            End If

            ' The three flags become an OR list inside parentheses. For example, vICD10="1",
            ' vICD10TM="1" and vICD10TMD="0" give "( WHO = 'Y'  OR 10TM = 'Y' )".
            If vICD10 = "1" Then
                Strwho = " WHO = 'Y' "
            End If
            If vICD10TM = "1" And vICD10 = "1" Then
                Str10TM = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                Str10TM = " 10TM = 'Y' "
            End If

            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                Where10TMD = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                Where10TMD = " 10TMD = 'Y' "
            End If

            ' When both years and months are "0", the day-based minimum AGEDMIN is also checked
            ' against tmpAgeD, with a blank AGEDMIN treated as 0.
            If tmpAge = "0" And tmpAgeM = "0" Then
                tmpAgeW = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            End If

            Dim dO_icd10 As DataSet

            ' The description is filled before the validity check, so an invalid code still shows
            ' its name alongside the warning picture.
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

            ' A blank AGEMIN counts as 0 and a blank AGEMAX as 124. Codes starting with V, W, X or
            ' Y, the ICD-10 external-cause chapter, cannot pass as a primary diagnosis.
            dO_icd10 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & Strwho & Str10TM & Where10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(txtPDx.Text) & "' AND STATUS = '1' AND SEX <> '" & tmPSex2 & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & tmpAgeW & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
            ' A matching row means the code is allowed for this patient and these settings. No row
            ' shows picPdx as a warning, but the code stays in txtPDx.
            If dO_icd10.Tables(0).Rows.Count > 0 Then
                picPdx.Visible = False
            Else
                ListView5.Visible = False
                picPdx.Visible = True
            End If
        End If
        ' Cleared on every exit path so that a later picker call cannot reuse a stale code.
        sDIAGCODE = ""
    End Sub

    Private Sub cmdSdx_Click(sender As System.Object, e As System.EventArgs) Handles cmdSdx.Click
        Dim sdx As New frmICD10Select
        sdx.ShowDialog()
        If sDIAGCODE <> "" Then
            txtSDx.Text = sDIAGCODE

            Dim Strwho As String = ""
            Dim Str10TM As String = ""
            Dim Where10TMD As String = ""
            Dim tmpAgeW As String = ""

            Dim tmPSex2 As String = ""
            If tmpSex = "1" Then
                tmPSex2 = "F"
            ElseIf tmpSex = "2" Then
                tmPSex2 = "M"
            End If

            If vICD10 = "1" Then
                Strwho = " WHO = 'Y' "
            End If
            If vICD10TM = "1" And vICD10 = "1" Then
                Str10TM = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                Str10TM = " 10TM = 'Y' "
            End If

            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                Where10TMD = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                Where10TMD = " 10TMD = 'Y' "
            End If

            If tmpAge = "0" And tmpAgeM = "0" Then
                tmpAgeW = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            End If

            Dim dO_icd10 As DataSet

            txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)

            dO_icd10 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & Strwho & Str10TM & Where10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(txtSDx.Text) & "' AND STATUS = '1' AND SEX <> '" & tmPSex2 & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & tmpAgeW & ") ORDER BY CODE")
            If dO_icd10.Tables(0).Rows.Count > 0 Then
                PicSdx.Visible = False

            Else
                ListView6.Visible = False
                PicSdx.Visible = True
            End If
        End If
        sDIAGCODE = ""
        ' Focus moves to the diagnosis type whether or not a code was picked.
        txtDIAGTYPE.Select()
    End Sub

    Private Sub cmdHxDx_Click(sender As System.Object, e As System.EventArgs) Handles cmdHxDx.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        TabControl1.SelectedIndex = 1
        ' Switches keyboard input to English (US) so that codes typed into txtPDx come out in
        ' Latin characters.
        Dim ci As New CultureInfo("EN-US")
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(ci)
        txtPDx.Select()

        ' The person id goes to frmDiagHx through the shared field pPID. After the dialog closes,
        ' gICD2 and hxSEQ are read.
        pPID = txtPID.Text
        Dim dxhx As New frmDiagHx
        dxhx.ShowDialog()
        ' Existing secondary rows are always cleared, even if nothing is chosen from the history.
        ListView2.Items.Clear()
        If gICD2 <> "" Then
            Dim dO_hx_diag As DataSet
            ' gICD2 is placed inside IN( ) without escaping, so it must already be a
            ' comma-separated list of quoted codes. Rows with STATUS_AF '8' are skipped.
            dO_hx_diag = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DIAGTYPE", "m_diagnosis_opd", " WHERE SEQ = '" & MySqlHelper.EscapeString(hxSEQ) & "' AND STATUS_AF <> '8' AND DIAGCODE IN(" & gICD2 & ") ORDER BY DIAGTYPE")
            If dO_hx_diag.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dO_hx_diag.Tables(0).Rows.Count - 1
                    ' Rows are sorted by DIAGTYPE. The first row, the lowest type, becomes the
                    ' primary diagnosis and every later row becomes a secondary row.
                    If i = 0 Then
                        txtPDx.Text = dO_hx_diag.Tables(0).Rows(i).Item("DIAGCODE")
                        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
                    Else
                        Dim item As New ListViewItem
                        With item
                            .UseItemStyleForSubItems = False
                            .Text = dO_hx_diag.Tables(0).Rows(i).Item("DIAGCODE")
                            .SubItems.Add(dO_hx_diag.Tables(0).Rows(i).Item("DIAGTYPE"))
                            .SubItems.Add(dO_hx_diag.Tables(0).Rows(i).Item("DIAGTYPE") & ":" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(dO_hx_diag.Tables(0).Rows(i).Item("DIAGTYPE")))
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dO_hx_diag.Tables(0).Rows(i).Item("DIAGCODE"), icdTHAI))
                            ' Provider and clinic come from the current form, not from the history
                            ' record.
                            .SubItems.Add(txtPROVIDER.Text)
                            .SubItems.Add(txtCLINIC.Text)
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))
                            ListView2.Items.Add(item)
                        End With
                        For i2 As Integer = 0 To ListView2.Items.Count - 1
                            If item.Index Mod 2 = 0 Then
                                item.BackColor = Color.Honeydew
                                item.SubItems(0).BackColor = Color.Honeydew
                                item.SubItems(1).BackColor = Color.Honeydew
                                item.SubItems(2).BackColor = Color.Honeydew
                                item.SubItems(3).BackColor = Color.Honeydew
                                item.SubItems(4).BackColor = Color.Honeydew
                                item.SubItems(5).BackColor = Color.Honeydew
                                item.SubItems(6).BackColor = Color.Honeydew
                                item.SubItems(7).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                Next
            End If
        End If
        ' Clears the shared hand-off fields so that the next history lookup starts empty.
        gICD2 = ""
        hxSEQ = ""
        pPID = ""
    End Sub
#End Region

    Private Sub txtDNAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDNAME.GotFocus
        ' Entering the drug-name box hides ListView1, so only the drug list can show while typing.
        ListView1.Visible = False
    End Sub

    Private Sub txtDNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Dim tmpDate As String
        Dim [dO] As DataSet
        tmpDate = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Converts a Buddhist-era year to a Gregorian one. For example, "25670115" gives 2567 −
        ' 543 = 2024, which becomes "20240115".
        tmpDate = (tmpDate.ToString.Substring(0, 4) - 543) & tmpDate.ToString.Substring(4, 4)
        ' In each branch of the chkDrugStock and dDrugStore tests, the shown queries are the same.
        If chkDrugStock.Checked = True Then
            Try
                If e.KeyCode = Keys.Enter Then
                    If txtDNAME.Text.Length > 0 Then
                        ListView8.Visible = True
                        If dDrugStore = "1" Then
                            ' Prefix match on drug name, joining stock amounts (d_drug_amount) to
                            ' active price-list rows (l_drugprice STATUS '1'). Matches are loaded
                            ' through DisplayDataRx.
                            [dO] = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        Else
                            [dO] = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        End If
                        If [dO].Tables(0).Rows.Count > 0 Then
                            DisplayDataRx([dO])
                        Else
                            ListView8.Items.Clear()
                        End If
                    Else
                        ' Enter on an empty name box moves on to the dose field and calls
                        ' SearchDrugDose.
                        txtDose1.Select()
                        SearchDrugDose()
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ListView8.Focus()
                    ' Down arrow jumps into the result list and selects the first row. With an
                    ' empty list, the index error is caught by the Catch below.
                    ListView8.Items(0).Selected = True
                End If
            Catch ex As Exception

            End Try
        Else
            Try
                If e.KeyCode = Keys.Enter Then
                    If txtDNAME.Text.Length > 0 Then
                        ListView8.Visible = True
                        [dO] = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                        If [dO].Tables(0).Rows.Count > 0 Then
                            DisplayDataRx([dO])
                        Else
                            ListView8.Items.Clear()
                        End If
                    Else
                        txtDose1.Select()
                        SearchDrugDose()
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ListView8.Focus()
                    ListView8.Items(0).Selected = True
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub


End Class
