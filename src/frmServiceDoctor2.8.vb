' Looks up ICD-10 diagnoses for the primary and secondary diagnosis fields and shows matches in
' two list views, ListView5 for the primary and ListView6 for the secondary. Each search handler
' builds a WHERE clause from the form's coding-set flags (vICD10, vICD10TM, vICD10TMD), the
' patient's sex code tmpSex and age fields tmpAge, tmpAgeM and tmpAgeD, and passes it to
' ClsBusiness.Lc_Business.SELECT_TABLE against l_icd10. Releasing a key in the secondary code box
' runs a code-prefix search, and Enter there checks the typed code against the same filters before
' focus moves to txtDIAGTYPE. Enter in either description box runs a text search. Primary results
' go to DisplayDataPdx and secondary results to DisplayDataSDx, while Escape hides a list and Down
' moves focus into it.
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter searches by description only when the primary code box is empty and the description is
    ''' not blank, matching DESC_ENG or DESC_THAI as a substring or ABB exactly.
    ''' </summary>
    Private Sub txtPDxDesc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyDown
        Dim wTextSearchWHO As String
        Dim wText10TM As String
        Dim wText10TMD As String
        Dim wTextAgeD As String
        Dim wSex As String
        Dim wData As System.Data.DataSet

        wTextSearchWHO = ""
        wText10TM = ""
        wText10TMD = ""
        wTextAgeD = ""
        wSex = ""

        ' Rows whose SEX equals wSex are excluded by the SEX <> condition; for any tmpSex other
        ' than "1" or "2", wSex stays empty and the comparison is made against ''.
        If tmpSex = "1" Then
            wSex = "F"
        ElseIf tmpSex = "2" Then
            wSex = "M"
        End If

        ' The day-age condition is added only when years and months are both "0". A blank or NULL
        ' AGEDMIN counts as 0. For example, with tmpAgeD "10" a code with AGEDMIN 28 is dropped
        ' and one with blank AGEDMIN is kept.
        If tmpAge = "0" And tmpAgeM = "0" Then
            wTextAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If

        Try

            If e.KeyCode = Keys.Escape Then
                Me.ListView5.Visible = False
            End If

            If e.KeyCode = Keys.Enter Then

                If txtPDx.Text = "" And Not Trim(txtPDxDesc.Text) = "" Then
                    Me.ListView5.Visible = True

                    ' The enabled coding sets are OR-ed inside one pair of parentheses, and only
                    ' the first enabled flag omits the leading OR. For example, vICD10 "0",
                    ' vICD10TM "1" and vICD10TMD "1" give " 10TM = 'Y'  OR 10TMD = 'Y' ".
                    If vICD10 = "1" Then
                        wTextSearchWHO = " WHO = 'Y' "
                    End If

                    If vICD10TM = "1" And vICD10 = "1" Then
                        wText10TM = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        wText10TM = " 10TM = 'Y' "
                    End If

                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        wText10TMD = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        wText10TMD = " 10TMD = 'Y' "
                    End If

                    ' Backslashes and single quotes in the typed text are doubled before it is
                    ' placed inside string literals, and tmpAge goes in unquoted as a number. A
                    ' blank AGEMIN counts as 0 and a blank AGEMAX as 124, so with tmpAge "30" a
                    ' row with AGEMIN 15 and blank AGEMAX passes. Codes starting with V, W, X or Y
                    ' are excluded.
                    wData = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & wTextSearchWHO & wText10TM & wText10TMD & ")" & _
                                                             " AND (DESC_ENG LIKE '%" & txtPDxDesc.Text.Replace("\", "\\").Replace("'", "''") & "%' OR DESC_THAI LIKE '%" + txtPDxDesc.Text.Replace("\", "\\").Replace("'", "''") + "%' OR ABB = '" & txtPDxDesc.Text.Replace("\", "\\").Replace("'", "''") & "' ) AND STATUS = '1'" & _
                                                             " AND SEX <> '" & wSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + " " & _
                                                             " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + wTextAgeD + ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')" & _
                                                             " ORDER BY CODE")

                    ' When nothing matches, ListView5 is hidden and emptied so earlier results are
                    ' not left on screen.
                    If wData.Tables(0).Rows.Count > 0 Then
                        DisplayDataPdx(wData)
                    Else
                        Me.ListView5.Visible = False
                        Me.ListView5.Items.Clear()
                    End If

                End If

            End If



            ' Down moves focus into the list and selects its first row; any exception raised in
            ' this handler is discarded by the empty Catch.
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items.Item(0).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Escape is also handled on key release, so the list is hidden on either event.
    ''' </summary>
    Private Sub txtPDxDesc_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.ListView5.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Escape clears the code and hides ListView6. Enter with an empty code prepares the
    ''' description box for typing, while Enter with a code fills in its description, checks the
    ''' code against the filters, and moves on to txtDIAGTYPE.
    ''' </summary>
    Private Sub txtSDx_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyDown
        Dim wTextSearchWHO As String
        Dim wText10TM As String
        Dim wText10TMD As String
        Dim wTextAgeD As String
        Dim wSex As String
        Dim wCalture As System.Globalization.CultureInfo
        Dim wData As System.Data.DataSet

        wTextSearchWHO = ""
        wText10TM = ""
        wText10TMD = ""
        wTextAgeD = ""
        wSex = ""

        If tmpSex = "1" Then
            wSex = "F"
        ElseIf tmpSex = "2" Then
            wSex = "M"
        End If

        If vICD10 = "1" Then
            wTextSearchWHO = " WHO = 'Y' "
        End If

        If vICD10TM = "1" And vICD10 = "1" Then
            wText10TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            wText10TM = " 10TM = 'Y' "
        End If

        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            wText10TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            wText10TMD = " 10TMD = 'Y' "
        End If

        If tmpAge = "0" And tmpAgeM = "0" Then
            wTextAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If


        Try
            If e.KeyCode = Keys.Escape Then
                txtSDx.Text = ""
                Me.ListView6.Visible = False
            End If

            If e.KeyCode = Keys.Down Then
                Me.ListView6.Focus()
                Me.ListView6.Items.Item(0).Selected = True
            End If

            If e.KeyCode = Keys.Enter Then

                If txtSDx.Text = "" Then
                    ' The keyboard input language is switched before focus moves to txtSdxDesc:
                    ' Thai when vICD10TH is "1", otherwise US English.
                    If vICD10TH = "1" Then
                        wCalture = New System.Globalization.CultureInfo("TH-TH")
                        System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(wCalture)
                    Else
                        ' ภาษา อังกฤษ
                        wCalture = New System.Globalization.CultureInfo("EN-US")
                        System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(wCalture)
                    End If
                    txtSdxDesc.Select()
                Else
                    Me.ListView6.Visible = False
                    ' The description is filled from SELECT_NAME_ICD10 before the validity query
                    ' runs, so it appears whether or not the code passes the filters below.
                    txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
                    ' Exact-code check with the same coding-set, sex, age and V–Y filters as the
                    ' searches. It also excludes the code currently in txtPDx, so a secondary code
                    ' equal to the primary finds no row.
                    wData = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & wTextSearchWHO & wText10TM & wText10TMD & ")" & _
                                                     " AND CODE = '" & txtSDx.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' AND CODE <> '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "'" & _
                                                     " AND SEX <> '" & wSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + " " & _
                                                     " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + wTextAgeD + ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')" & _
                                                     " ORDER BY CODE")

                    ' PicSdx is shown when the code fails the filters and hidden when it passes;
                    ' in both cases the code is kept in the box.
                    If wData.Tables(0).Rows.Count > 0 Then
                        Me.PicSdx.Visible = False
                    Else
                        Me.ListView6.Visible = False
                        Me.PicSdx.Visible = True
                    End If

                    ' The code is stored in uppercase and focus moves to txtDIAGTYPE whether or
                    ' not it passed the check.
                    txtSDx.Text = txtSDx.Text.ToUpper()
                    txtDIAGTYPE.Select()
                End If


            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Uppercasing on Leave keeps the code uppercase even when the user tabs or clicks away without
    ''' pressing Enter.
    ''' </summary>
    Private Sub txtSDx_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDx.Leave
        txtSDx.Text = txtSDx.Text.ToUpper()

    End Sub
    ''' <summary>
    ''' A live prefix search runs on every key release once the code box holds more than one
    ''' character. For example, typing "J1" queries CODE LIKE 'J1%'. Unlike the Enter check in
    ''' txtSDx_KeyDown, this query has no V–Y exclusion.
    ''' </summary>
    Private Sub txtSDx_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyUp

        Dim wData As System.Data.DataSet
        Dim wTextSearchWHO As String
        Dim wText10TM As String
        Dim wText10TMD As String
        Dim wTextAgeD As String
        Dim wSex As String

        wTextSearchWHO = ""
        wText10TM = ""
        wText10TMD = ""
        wTextAgeD = ""
        wSex = ""

        If tmpSex = "1" Then
            wSex = "F"
        ElseIf tmpSex = "2" Then
            wSex = "M"
        End If

        If tmpAge = "0" And tmpAgeM = "0" Then
            wTextAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If

        ' The box is cleared before the length test, so Escape also stops the search below from
        ' running.
        If e.KeyCode = Keys.Escape Then
            txtSDx.Text = ""
            Me.ListView6.Visible = False
        End If

        Try
            ' A single character gives no search and leaves the list as it was.
            If txtSDx.Text.Length > 1 Then
                Me.ListView6.Visible = True

                If vICD10 = "1" Then
                    wTextSearchWHO = " WHO = 'Y' "
                End If

                If vICD10TM = "1" And vICD10 = "1" Then
                    wText10TM = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    wText10TM = " 10TM = 'Y' "
                End If

                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    wText10TMD = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    wText10TMD = " 10TMD = 'Y' "
                End If
                wData = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & wTextSearchWHO & wText10TM & wText10TMD & ")" & _
                                                             " AND CODE LIKE '" & txtSDx.Text.Replace("\", "\\").Replace("'", "''") & "%' AND STATUS = '1' AND CODE <> '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "'" & " AND SEX <> '" & wSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge & " " & _
                                                             " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + wTextAgeD + ") ORDER BY CODE")
                If wData.Tables(0).Rows.Count > 0 Then
                    DisplayDataSDx(wData)

                Else
                    Me.ListView6.Visible = False
                    Me.ListView6.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter with an empty code box and a non-blank description runs a substring search on the
    ''' descriptions or an exact ABB match. Otherwise, Enter moves focus to txtDIAGTYPE. This query
    ''' applies neither the V–Y exclusion nor the exclusion of the primary code.
    ''' </summary>
    Private Sub txtSdxDesc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyDown

        Dim wTextSearchWHO As String
        Dim wText10TM As String
        Dim wText10TMD As String
        Dim wTextAgeD As String
        Dim wSex As String
        Dim wData As System.Data.DataSet

        wTextSearchWHO = ""
        wText10TM = ""
        wText10TMD = ""
        wTextAgeD = ""
        wSex = ""

        If tmpSex = "1" Then
            wSex = "F"
        ElseIf tmpSex = "2" Then
            wSex = "M"
        End If

        If tmpAge = "0" And tmpAgeM = "0" Then
            wTextAgeD = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
        End If

        Try

            If e.KeyCode = Keys.Escape Then
                Me.ListView6.Visible = False
            End If

            If e.KeyCode = Keys.Enter Then

                If txtSDx.Text = "" And Not Trim(txtSdxDesc.Text) = "" Then
                    Me.ListView6.Visible = True

                    If vICD10 = "1" Then
                        wTextSearchWHO = " WHO = 'Y' "
                    End If

                    If vICD10TM = "1" And vICD10 = "1" Then
                        wText10TM = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        wText10TM = " 10TM = 'Y' "
                    End If

                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        wText10TMD = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        wText10TMD = " 10TMD = 'Y' "
                    End If

                    wData = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & wTextSearchWHO & wText10TM & wText10TMD & ")" & _
                                                             " AND (DESC_ENG LIKE '%" & txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") & "%' OR DESC_THAI LIKE '%" + txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") + "%' OR DESC_THAI LIKE '%" & txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") & "%' OR ABB = '" & txtSdxDesc.Text.Replace("\", "\\").Replace("'", "''") & "' ) AND STATUS = '1'" & _
                                                             " AND SEX <> '" & wSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + " " & _
                                                             " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + wTextAgeD + ") ORDER BY CODE")

                    If wData.Tables(0).Rows.Count > 0 Then
                        DisplayDataSDx(wData)
                    Else
                        ' An empty result hides and clears ListView6, so rows from an earlier
                        ' search are not left visible.
                        Me.ListView6.Visible = False
                        Me.ListView6.Items.Clear()
                    End If
                Else
                    txtDIAGTYPE.Select()
                End If

            End If


            ' Down enters the list at its first row, as in the other description handler.
            If e.KeyCode = Keys.Down Then
                ListView6.Focus()
                ListView6.Items.Item(0).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Escape hides the secondary list on key release as well as on key down.
    ''' </summary>
    Private Sub txtSdxDesc_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.ListView6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView6 from the first table of the DataSet, one row per record. The order of the
    ''' SubItems.Add calls fixes the column each value lands in: CODE, VALID, DESC_ENG, SEX, AGEMIN,
    ''' AGEMAX, AGEDMIN. A NULL field is shown as "-".
    ''' </summary>
    Private Sub DisplayDataSDx(ByVal ds As System.Data.DataSet)
        Dim rec As ListViewItem
        Dim dr As DataRow
        Dim i As Integer
        ' The wait cursor stays on while the rows are added.
        Cursor.Current = Cursors.WaitCursor

        Try

            ' The old rows are cleared first. BeginUpdate and EndUpdate suspend repainting while
            ' the rows are added in the loop.
            ListView6.Items.Clear()
            ListView6.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If Not IsDBNull(dr.Item("CODE")) Then
                    rec = ListView6.Items.Add(dr.Item("CODE"))
                Else
                    rec = ListView6.Items.Add("-")
                End If

                If Not IsDBNull(dr.Item("VALID")) Then
                    Call rec.SubItems.Add(dr.Item("VALID")) ' WHO
                Else
                    rec.SubItems.Add("-")   ' WHO
                End If

                If Not IsDBNull(dr.Item("DESC_ENG")) Then
                    Call rec.SubItems.Add(dr.Item("DESC_ENG")) ' ชื่อ(ENG)
                Else
                    rec.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("SEX")) Then
                    Call rec.SubItems.Add(dr.Item("SEX")) ' เพศ
                Else
                    rec.SubItems.Add("-") ' เพศ
                End If

                If Not IsDBNull(dr.Item("AGEMIN")) Then
                    Call rec.SubItems.Add(dr.Item("AGEMIN")) ' อายุ (ปี)
                Else
                    rec.SubItems.Add("-") ' อายุ (ปี)
                End If


                If Not IsDBNull(dr.Item("AGEMAX")) Then
                    Call rec.SubItems.Add(dr.Item("AGEMAX")) ' อายุ (ปี)
                Else
                    rec.SubItems.Add("-") ' อายุ (ปี)
                End If

                If Not IsDBNull(dr.Item("AGEDMIN")) Then
                    Call rec.SubItems.Add(dr.Item("AGEDMIN")) ' อายุ (วัน)
                Else
                    rec.SubItems.Add("-") ' อายุ (วัน)
                End If

                ' Rows at even indexes are shaded Ivory to stripe the list, and a STATUS of "0"
                ' overrides this with LightPink.
                If rec.Index Mod 2 = 0 Then
                    rec.BackColor = Color.Ivory
                End If
                If dr.Item("STATUS") = "0" Then
                    rec.BackColor = Color.LightPink
                End If

            Next
            ListView6.EndUpdate()

        Catch ex As Exception
            ' A failure while filling the list is reported in a message box titled "Error002", and
            ' the sub returns at once.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Restores the default cursor after the list has been filled.
        Cursor.Current = Cursors.Default
    End Sub

End Class
