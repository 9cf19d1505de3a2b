' Looks up l_icd10 rows for the SDx entry and queues the chosen codes in ListView2. Typing in
' txtSDx, or pressing Enter in txtSdxDesc, builds a WHERE clause from form-level flags and patient
' values (vICD10, vICD10TM, vICD10TMD, tmpSex, tmpAge, tmpAgeM, tmpAgeD) and runs it through
' ClsBusiness.Lc_Business.SELECT_TABLE. DisplayDataSDx then fills the ListView6 dropdown. Picking
' a row runs Listview6Action, which copies the code and its names back into the text boxes. The
' diagnosis type is typed in txtDIAGTYPE, which is kept in step with cboDIAGTYPE, and cmdDiagAdd
' validates everything before appending a row.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Data.SqlTypes
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every key release, so the list refreshes as the user types; Escape first empties the
    ''' box, which drops the length below 2 and skips the query.
    ''' </summary>
    Private Sub txtSDx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyUp
        Dim sql As String = ""
        Dim sql2 As String = ""
        Dim sql3 As String = ""
        Dim sqlAgeD As String = ""
        Dim iSex As String = ""

        ' Maps the patient sex code to a letter; rows whose SEX equals that letter are excluded,
        ' e.g. tmpSex "2" gives SEX <> 'M'. Any other tmpSex leaves iSex empty, which excludes
        ' only rows with an empty SEX.
        If tmpSex = "1" Then
            iSex = "F"
        ElseIf tmpSex = "2" Then
            iSex = "M"
        End If

        ' The day-level minimum is only checked when both the year and month ages are "0". For
        ' example, with tmpAgeD "15", rows with an empty AGEDMIN or an AGEDMIN up to 15 pass.
        If tmpAge = "0" And tmpAgeM = "0" Then
            sqlAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If

        If e.KeyCode = Keys.Escape Then
            txtSDx.Text = ""
            ListView6.Visible = False
        End If
        Try

            ' At least two characters are needed before querying, which keeps single keystrokes
            ' from pulling the whole table.
            If txtSDx.Text.Length > 1 Then
                ListView6.Visible = True
                ' The three flags build one OR group, and each later part adds its own OR only
                ' when an earlier flag is on. For example, vICD10 "0", vICD10TM "1" and vICD10TMD
                ' "1" give "( 10TM = 'Y'  OR 10TMD = 'Y' )".
                If vICD10 = "1" Then
                    sql = " WHO = 'Y' "
                End If
                If vICD10TM = "1" And vICD10 = "1" Then
                    sql2 = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    sql2 = " 10TM = 'Y' "
                End If
                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    sql3 = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    sql3 = " 10TMD = 'Y' "
                End If

                ' The code is matched as a prefix, and the code already in txtPDx is left out.
                ' Backslashes and quotes are doubled before the text goes into the literal. An
                ' empty AGEMIN counts as 0 and an empty AGEMAX as 124, so with tmpAge "30" a row
                ' with no limits passes. tmpAge and tmpAgeD are inserted as bare numbers, so they
                ' must hold numeric text.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" + sql + sql2 + sql3 + ") AND CODE LIKE '" + txtSDx.Text.Replace("\", "\\").Replace("'", "''") + "%' AND STATUS = '1' AND CODE <> '" + txtPDx.Text.Replace("\", "\\").Replace("'", "''") + "' AND SEX <> '" + iSex + "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + sqlAgeD + ") ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataSDx(ds)
                Else
                    ListView6.Visible = False
                    ListView6.Items.Clear()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Description search runs only on Enter, and only while txtSDx is empty. If a code is already
    ''' present, or the description is blank, Enter moves straight to txtDIAGTYPE.
    ''' </summary>
    Private Sub txtSdxDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyDown
        Dim sql As String = ""
        Dim sql2 As String = ""
        Dim sql3 As String = ""
        Dim sqlAgeD As String = ""
        Dim iSex As String = ""

        If tmpSex = "1" Then
            iSex = "F"
        ElseIf tmpSex = "2" Then
            iSex = "M"
        End If

        If tmpAge = "0" And tmpAgeM = "0" Then
            sqlAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If

        Try


            If e.KeyCode = Keys.Escape Then ListView6.Visible = False
            If e.KeyCode = Keys.Enter Then
                If txtSDx.Text = "" And Trim(txtSdxDesc.Text) <> "" Then
                    ListView6.Visible = True
                    If vICD10 = "1" Then
                        sql = " WHO = 'Y' "
                    End If
                    If vICD10TM = "1" And vICD10 = "1" Then
                        sql2 = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        sql2 = " 10TM = 'Y' "
                    End If
                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        sql3 = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        sql3 = " 10TMD = 'Y' "
                    End If

                    ' Matches the text anywhere in either description column, or exactly against
                    ' ABB. The sex and age filters are the same as in the code search, but txtPDx
                    ' is not excluded here.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" + sql + sql2 + sql3 + ") AND (DESC_ENG LIKE '%" + txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") + "%' OR DESC_THAI LIKE '%" + txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") + "%' OR DESC_THAI LIKE '%" + txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") + "%' OR ABB = '" + txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") + "' ) AND STATUS = '1' AND SEX <> '" + iSex + "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + sqlAgeD + ") ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataSDx(ds)
                    Else
                        ListView6.Visible = False
                        ListView6.Items.Clear()
                    End If
                Else
                    txtDIAGTYPE.Select()
                End If
            End If
            ' Down arrow moves focus into the dropdown and selects its first row. With an empty
            ' list the index access throws, and the empty Catch swallows it.
            If e.KeyCode = Keys.Down Then
                ListView6.Focus()
                ListView6.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtSdxDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then ListView6.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds ListView6 from the first table of the result. The columns are CODE, VALID,
    ''' DESC_THAI, DESC_ENG, SEX, AGEMIN, AGEMAX, AGEDMIN, and a DBNull in any of them is shown as
    ''' "-".
    ''' </summary>
    Private Sub DisplayDataSDx(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim iRow, iCol As Integer

            ListView6.Items.Clear()
            ' BeginUpdate/EndUpdate suspend repainting while rows are added one by one.
            ListView6.BeginUpdate()
            Dim row As DataRow
            For iRow = 0 To ds.Tables(0).Rows.Count - 1

                row = ds.Tables(0).Rows(iRow)
                Dim item As ListViewItem
                If Not IsDBNull(row("CODE")) Then
                    item = ListView6.Items.Add(row("CODE"))
                Else
                    item = ListView6.Items.Add("-")
                End If
                If Not IsDBNull(row("VALID")) Then
                    item.SubItems.Add(row("VALID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("DESC_THAI")) Then
                    item.SubItems.Add(row("DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("DESC_ENG")) Then
                    item.SubItems.Add(row("DESC_ENG"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("SEX")) Then
                    item.SubItems.Add(row("SEX"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("AGEMIN")) Then
                    item.SubItems.Add(row("AGEMIN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("AGEMAX")) Then
                    item.SubItems.Add(row("AGEMAX"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(row("AGEDMIN")) Then
                    item.SubItems.Add(row("AGEDMIN"))
                Else
                    item.SubItems.Add("-")
                End If
                ' Even-indexed rows are tinted for striping; a STATUS of "0" overrides that with
                ' pink, since it is assigned afterwards.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If
                If row("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If

            Next
            ListView6.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' When several rows are selected, the last one wins. With no selection, tmpDiagcode keeps its
    ''' previous value and that code is written back. The description and tooltip come from two
    ''' lookups of the same code, using the icdTHAI and icdTHAI2 arguments.
    ''' </summary>
    Private Sub Listview6Action()
        Dim x As Integer
        For x = 0 To ListView6.SelectedItems.Count - 1 Step +1
            Dim item As ListViewItem = ListView6.SelectedItems(x)
            tmpDiagcode = item.SubItems(0).Text

        Next
        txtSDx.Text = tmpDiagcode
        txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
        ToolTip1.SetToolTip(txtSdxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI2))
    End Sub

    Private Sub Listview6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView6.Click
        Listview6Action()
        ListView6.Visible = False
    End Sub

    ''' <summary>
    ''' Fires on selection and deselection alike, so moving through the list with the arrow keys
    ''' updates the text boxes live while the dropdown stays open.
    ''' </summary>
    Private Sub Listview6_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView6.ItemSelectionChanged
        Listview6Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted row, closes the list and moves on to the diagnosis type.
    ''' </summary>
    Private Sub Listview6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView6.KeyDown
        Try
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
                ' Only the types "2" through "5" are accepted. A valid value is pushed into the
                ' combo and focus jumps to the add button.
                If txtDIAGTYPE.Text <> "2" And txtDIAGTYPE.Text <> "3" And txtDIAGTYPE.Text <> "4" And txtDIAGTYPE.Text <> "5" Then
                    MessageBox.Show("ประเภทการวินิจฉัยไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDIAGTYPE.SelectAll()
                    Exit Sub
                Else
                    cboDIAGTYPE.SelectedValue = txtDIAGTYPE.Text
                    cmdDiagAdd.Focus()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the text box in step when the user picks from the combo instead of typing.
    ''' </summary>
    Private Sub cboDIAGTYPE_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDIAGTYPE.SelectionChangeCommitted

        txtDIAGTYPE.Text = cboDIAGTYPE.SelectedValue

    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure: patient, PDx, SDx, SDx equal to PDx,
    ''' description, then type.
    ''' </summary>
    Private Sub cmdDiagAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagAdd.Click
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
        ' A description of "xxx" is rejected, and the user is sent to tab 1 to correct the code.
        If txtSdxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtSDx.Select()
            Exit Sub
        End If

        ' Underscores are stripped first, so a box holding only underscores counts as empty.
        If txtDIAGTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการวินิจฉัยก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDIAGTYPE.SelectAll()
            Exit Sub
        End If
        Dim i, x As Integer
        ' The same code may appear in ListView2 only once; the check compares the first column
        ' only.
        For i = 0 To ListView2.Items.Count - 1
            If ListView2.Items(i).Text = txtSDx.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSDx.SelectAll()
                Exit Sub
            End If
        Next

        Dim lvitem As ListViewItem
        lvitem = New ListViewItem
        ' Needed so that the per-subitem colours set below take effect instead of the item style.
        lvitem.UseItemStyleForSubItems = False

        lvitem.Text = txtSDx.Text
        ' The columns are code, type, "type:name", description, provider code, clinic code,
        ' provider name and clinic name, giving eight cells (indexes 0–7).
        lvitem.SubItems.Add(txtDIAGTYPE.Text)
        lvitem.SubItems.Add(txtDIAGTYPE.Text + ":" + ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(txtDIAGTYPE.Text))
        lvitem.SubItems.Add(txtSdxDesc.Text)
        lvitem.SubItems.Add(txtPROVIDER.Text)
        lvitem.SubItems.Add(txtCLINIC.Text)
        lvitem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
        lvitem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))
        ListView2.Items.Add(lvitem)

        ' The new row is tinted Honeydew when its index is even; for example, the first row added
        ' (index 0) is tinted and the second (index 1) is not.
        For x = 0 To ListView2.Items.Count - 1
            If lvitem.Index Mod 2 = 0 Then
                lvitem.BackColor = Color.Honeydew
                lvitem.SubItems(0).BackColor = Color.Honeydew
                lvitem.SubItems(1).BackColor = Color.Honeydew
                lvitem.SubItems(2).BackColor = Color.Honeydew
                lvitem.SubItems(3).BackColor = Color.Honeydew
                lvitem.SubItems(4).BackColor = Color.Honeydew
                lvitem.SubItems(5).BackColor = Color.Honeydew
                lvitem.SubItems(6).BackColor = Color.Honeydew
                lvitem.SubItems(7).BackColor = Color.Honeydew

            End If
        Next
        ' Clears the entry fields and resets the combo to its first entry, ready for the next
        ' code.
        txtSDx.Text = ""
        txtSdxDesc.Text = ""
        txtDIAGTYPE.Text = ""
        cboDIAGTYPE.SelectedIndex = 0
        txtSDx.Select()
    End Sub

    ''' <summary>
    ''' Walks backwards so that RemoveAt does not shift the indexes of rows still to be checked;
    ''' several selected rows can be removed in one click.
    ''' </summary>
    Private Sub cmdDiagDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagDel.Click
        Dim i As Integer
        For i = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items.Item(i).Selected Then
                ListView2.Items.RemoveAt(i)
            End If
        Next i
    End Sub
End Class
