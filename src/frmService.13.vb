' Handles part of a service-visit entry form: adding and removing secondary diagnosis rows in
' ListView2, a type-ahead suggestion list for the chief complaint, and checks on vital signs typed
' into a chain of text boxes. A secondary diagnosis code must pass a series of checks before it is
' added as a row and the inputs are cleared: required fields, a code different from the principal
' one, presence in l_icd10 under the enabled coding sets, then sex and age. The chief-complaint
' box queries at_chiefcomp on each key release and fills ListView14, and choosing an entry there
' copies its text back into the box. The vital-sign handlers normalise each number on Enter or
' Leave. On Enter they move focus in a fixed order: temperature, systolic, diastolic, pulse,
' respiration, weight.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each check shows a message, puts focus back on the failing box and exits, so a row is added
    ''' only when every check before it has passed.
    ''' </summary>
    Private Sub cmdDiagAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdDiagAdd.Click
        Dim vR As ListViewItem
        Dim vSex As String
        Dim l_icd10 As DataSet
        Dim l_icd10_2 As DataSet
        Dim l_icd10_3 As DataSet
        Dim WHOC As String
        Dim IC10TM As String
        Dim ICD10TMD As String
        Dim rowIndex As Integer
        Dim myX As String
        Dim row As Integer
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
        ' This is an exact string comparison, so the same code typed with different case or
        ' spacing is not caught here.
        If txtSDx.Text = txtPDx.Text Then
            MessageBox.Show("กำหนดรหัสการวินิจฉัยรองซ้ำการวินิจฉัยหลัก!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSDx.SelectAll()
            Exit Sub
        End If
        ' Underscores are removed before the empty test, so a value made only of underscores
        ' counts as not entered.
        If txtDIAGTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการวินิจฉัยก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDIAGTYPE.SelectAll()
            Exit Sub
        End If
        If txtSDx.Text <> "" Then
            WHOC = ""
            IC10TM = ""
            ICD10TMD = ""
            myX = ""
            ' tmpSex "1" becomes "F", "2" becomes "M", and any other value becomes an empty
            ' string. The result is used only in the SEX <> vSex filter of the second lookup.
            If tmpSex = "1" Then
                vSex = "F"
            ElseIf tmpSex = "2" Then
                vSex = "M"
            Else
                vSex = ""
            End If
            ' This builds the OR-joined coding-set filter, adding a leading OR only when an
            ' earlier term exists. With vICD10="1", vICD10TM="1", vICD10TMD="0" the clause is "(
            ' WHO = 'Y'  OR 10TM = 'Y' )". With only vICD10TMD="1" it is "( 10TMD = 'Y' )". A flag
            ' other than "1" or "0" adds no term.
            If vICD10 = "1" Then WHOC = " WHO = 'Y' "
            If vICD10TM = "1" And vICD10 = "1" Then
                IC10TM = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                IC10TM = " 10TM = 'Y' "
            End If
            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                ICD10TMD = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                ICD10TMD = " 10TMD = 'Y' "
            End If
            ' For a patient with zero years and zero months, a minimum-age-in-days test is added,
            ' with an empty or NULL AGEDMIN read as 0. The clause is appended inside the age
            ' condition of the third query.
            If tmpAge = "0" And tmpAgeM = "0" Then
                myX = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            End If
            ' The first lookup only tests that the code exists as VALID = 'T' and STATUS = '1'
            ' within the enabled sets. Zero rows gives the "not in list" message.
            l_icd10 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & WHOC & IC10TM & ICD10TMD & _
                ") AND CODE = '" & SqlText(txtSDx.Text) & "' AND STATUS = '1'   ")

            If l_icd10.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (ไม่มีในรายการ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSDx.Select()
                txtSDx.SelectAll()
                Exit Sub
            Else
                ' Same query with the sex filter added. If the code existed above but no row
                ' survives here, the failure is reported as a sex mismatch.
                l_icd10_2 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & WHOC & IC10TM & ICD10TMD & _
                ") AND CODE = '" & SqlText(txtSDx.Text) & "' AND STATUS = '1'  AND SEX <> '" & vSex & "' ")

                If l_icd10_2.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับเพศ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSDx.Select()
                    txtSDx.SelectAll()
                    Exit Sub
                End If
            End If

            ' An empty AGEMIN is treated as 0 and an empty AGEMAX as 124, and tmpAge must fall
            ' within both bounds inclusively. Example: AGEMIN 15, empty AGEMAX, tmpAge 10 gives 15
            ' <= 10, which is false, so no rows are returned and the age message appears.
            l_icd10_3 = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & WHOC & IC10TM & ICD10TMD & _
                                ") AND CODE = '" & SqlText(txtSDx.Text) & "' AND STATUS = '1' " _
                                & " AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & " " _
                                & " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & myX & ") ")

            If l_icd10_3.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับอายุ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSDx.Select()
                txtSDx.SelectAll()
                Exit Sub
            End If
        End If
        ' A description of exactly "xxx" blocks the add and switches TabControl1 to its second tab
        ' (index 1).
        If txtSdxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtSDx.Select()
            Exit Sub
        End If
        '*********CHECK MY CODE***********
        For rowIndex = 0 To ListView2.Items.Count - 1
            ' Duplicates are checked against the first column (the code) of every existing row.
            If ListView2.Items(rowIndex).Text = txtSDx.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSDx.SelectAll()
                Exit Sub
            End If
        Next
        ' Builds eight cells in order: code, type, "type:type name", description, provider,
        ' clinic, provider name, clinic name. For example, type "1" is shown as "1:" followed by
        ' its looked-up name. The later colouring addresses SubItems(0) to SubItems(7), so it
        ' depends on this count.
        vR = New ListViewItem
        ' Turning this off lets each cell keep its own BackColor, which is why every sub-item is
        ' coloured one by one below.
        vR.UseItemStyleForSubItems = False
        vR.Text = txtSDx.Text
        vR.SubItems.Add(txtDIAGTYPE.Text)
        vR.SubItems.Add(txtDIAGTYPE.Text & ":" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(txtDIAGTYPE.Text))
        vR.SubItems.Add(txtSdxDesc.Text)
        vR.SubItems.Add(txtPROVIDER.Text)
        vR.SubItems.Add(txtCLINIC.Text)
        vR.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
        vR.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))


        ListView2.Items.Add(vR)
        ' Only vR's index is tested, so every pass does the same thing. A new row at an even index
        ' (first, third, ...) gets Honeydew and other rows keep the default colour.
        For row = 0 To ListView2.Items.Count - 1
            If vR.Index Mod 2 = 0 Then
                vR.BackColor = Color.Honeydew
                vR.SubItems(0).BackColor = Color.Honeydew
                vR.SubItems(1).BackColor = Color.Honeydew
                vR.SubItems(2).BackColor = Color.Honeydew
                vR.SubItems(3).BackColor = Color.Honeydew
                vR.SubItems(4).BackColor = Color.Honeydew
                vR.SubItems(5).BackColor = Color.Honeydew
                vR.SubItems(6).BackColor = Color.Honeydew
                vR.SubItems(7).BackColor = Color.Honeydew
            End If
        Next
        ' Clears the entry fields and resets cboDIAGTYPE to its first entry, ready for the next
        ' code.
        txtSDx.Text = ""
        txtSdxDesc.Text = ""
        txtDIAGTYPE.Text = ""
        cboDIAGTYPE.SelectedIndex = 0
        txtSDx.Select()

    End Sub
    Private Sub cmdDiagDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDiagDel.Click
        Dim DxINDEX As Integer
        ' The loop runs from the end, so removing an item does not shift the indexes of items not
        ' yet visited.
        For DxINDEX = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items(DxINDEX).Selected = True Then
                ListView2.Items.RemoveAt(DxINDEX)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Enter either closes an open suggestion list, leaving the caret at the end of the text, or
    ''' moves on. Moving on switches the keyboard layout, opens frmPysicalExam when vExam is "1",
    ''' copies a non-empty sDxResult into txtDx_Remark, and focuses the temperature box. Down moves
    ''' into the list. Selecting Items(0) on an empty list throws, and the empty Catch swallows
    ''' that.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyDown
        Dim vCulture As System.Globalization.CultureInfo
        Dim frm As frmPysicalExam
        Try
            If e.KeyCode = Keys.Enter Then
                If ListView14.Visible Then
                    ListView14.Visible = False
                    txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
                Else
                    ' Before focus moves to the numeric vital-sign fields, the input language is
                    ' set to the one matching the EN-US culture.
                    vCulture = New System.Globalization.CultureInfo("EN-US")
                    InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(vCulture)
                    If vExam = "1" Then
                        frm = New frmPysicalExam
                        frm.ShowDialog()
                        If sDxResult <> "" Then txtDx_Remark.Text = sDxResult
                    End If
                    txtBTEMP.Select()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ListView14.Focus()
                ListView14.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Escape hides the list. Any key release other than Enter re-runs a prefix LIKE search on the
    ''' current text. When the box is empty, the list is left as it is.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyUp
        Dim dsChief As DataSet
        If e.KeyCode = Keys.Escape Then
            ListView14.Visible = False
        ElseIf e.KeyCode <> Keys.Enter Then
            If txtCHIEFCOMP.Text.Length > 0 Then
                dsChief = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "at_chiefcomp ", " WHERE DATA_TEXT LIKE '" & SqlText(txtCHIEFCOMP.Text) & "%'")
                If dsChief.Tables(0).Rows.Count > 0 Then
                    ListView14.Visible = True
                    DisplayDataChief(dsChief)
                Else
                    ListView14.Items.Clear()
                    ListView14.Visible = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The list is cleared and refilled between BeginUpdate and EndUpdate. A NULL DATA_TEXT shows
    ''' as "-", and rows at even indexes get Ivory.
    ''' </summary>
    Private Sub DisplayDataChief(ByVal ds As DataSet)
        Dim oItm As ListViewItem
        Dim aRow As DataRow
        Dim rowCount As Integer
        Cursor.Current = Cursors.WaitCursor
        Try
            'Clear items before adding more
            ' *** begin update ***
            ListView14.Items.Clear()
            ListView14.BeginUpdate()
            For rowCount = 0 To ds.Tables(0).Rows.Count - 1
                aRow = ds.Tables(0).Rows(rowCount)
                If IsDBNull(aRow("DATA_TEXT")) = False Then
                    oItm = ListView14.Items.Add(aRow("DATA_TEXT"))
                Else
                    oItm = ListView14.Items.Add("-")
                End If
                If oItm.Index Mod 2 = 0 Then
                    oItm.BackColor = Color.Ivory
                End If
            Next
            ' *** end update ***
            ListView14.EndUpdate()

        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Error CC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The text of each selected item is written into the box in turn, so with several selected the
    ''' last one wins. With none selected, the box is unchanged.
    ''' </summary>
    Private Sub ListView14Action()
        Dim rowIndex As Integer
        Dim aItem As ListViewItem
        For rowIndex = 0 To ListView14.SelectedItems.Count - 1
            aItem = ListView14.SelectedItems(rowIndex)
            txtCHIEFCOMP.Text = aItem.SubItems(0).Text
        Next
    End Sub
    Private Sub ListView14_Click(sender As System.Object, e As System.EventArgs) Handles ListView14.Click
        ListView14Action()
        ListView14.Visible = False
        txtCHIEFCOMP.Select()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
    End Sub
    ''' <summary>
    ''' This event fires during keyboard movement too, so the complaint box previews each
    ''' highlighted suggestion before it is confirmed.
    ''' </summary>
    Private Sub ListView14_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView14.ItemSelectionChanged
        ListView14Action()
    End Sub
    Private Sub ListView14_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView14.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView14Action()
                ListView14.Visible = False
                txtCHIEFCOMP.Select()
                txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter parses the temperature as a Double and rewrites it to one decimal, so "37" becomes
    ''' "37.0". A value over 50 warns and keeps focus. Text that is not a number raises the generic
    ''' invalid-number message. Focus moves to systolic only when both checks pass.
    ''' </summary>
    Private Sub txtBTEMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBTEMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' The bound check re-parses the formatted text, so it tests the rounded value.
                    txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
                    If CDbl(txtBTEMP.Text) > 50 Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Repeats the Enter checks without moving focus, so tabbing or clicking away also normalises
    ''' the value. An empty box fails the conversion and shows the invalid-number message.
    ''' </summary>
    Private Sub txtBTEMP_Leave(sender As Object, e As EventArgs) Handles txtBTEMP.Leave
        Try
            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
            If CDbl(txtBTEMP.Text) > 50 Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' CInt rounds fractional input, so "120.6" is stored as "121". Non-numeric text shows the
    ''' message and keeps focus.
    ''' </summary>
    Private Sub txtSBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same normalisation on Leave, with no focus change.
    ''' </summary>
    Private Sub txtSBP_Leave(sender As Object, e As EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' After normalising, diastolic must not exceed systolic. If the systolic box does not parse,
    ''' CInt throws, and the invalid-number message is shown for the diastolic box.
    ''' </summary>
    Private Sub txtDBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDBP_Leave(sender As Object, e As EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
            ' Reached only when both readings parse and diastolic does not exceed systolic.
            ' Pressing Enter also gets here, because moving focus to txtPR raises Leave.
            CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Pulse follows the same integer normalisation and, on Enter, moves focus to respiration.
    ''' </summary>
    Private Sub txtPR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
                txtRR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtPR_Leave(sender As Object, e As EventArgs) Handles txtPR.Leave
        Try
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Respiration follows the same integer normalisation and, on Enter, moves focus to weight.
    ''' Exceptions outside the inner Try are swallowed.
    ''' </summary>
    Private Sub txtRR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    Exit Sub
                End Try
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
