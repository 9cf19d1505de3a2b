' Implements ICD-10 lookup for the primary and secondary diagnosis boxes of frmService. Typing in
' txtPDx or pressing Enter in txtPDxDesc queries table l_icd10 through
' ClsBusiness.Lc_Business.SELECT_TABLE, and DisplayDataPdx fills ListView5 with the matches.
' Choosing a row, by click, Enter or selection change, goes through ListView5Action, which copies
' the code into txtPDx via the shared field tmpDiagcode. txtSDx instead checks a typed code by
' exact match. All three searches build the same WHERE clause from the form's patient fields
' (tmpSex, tmpAge, tmpAgeM, tmpAgeD) and the code-set flags vICD10, vICD10TM and vICD10TMD, and
' pass typed text through EscapeIcd10Sql.
Imports System.Data.OleDb

Partial Public Class frmService
    Inherits System.Windows.Forms.Form


#Region "Autocomplete icd10"

    ''' <summary>
    ''' Runs a prefix search on the code after each key release. The query drops codes starting with
    ''' V, W, X or Y, codes whose age range excludes tmpAge, and codes whose SEX equals vSex.
    ''' </summary>
    Private Sub txtPDx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyUp

        Dim vSearch As String = ""
        Dim v10la As String = ""
        Dim v10tm As String = ""
        Dim vSex As String = ""
        Dim vAgeM As String = ""
        ' tmpSex "1" makes the query exclude rows with SEX 'F', and "2" excludes 'M'. Any other
        ' value leaves vSex empty, so the condition becomes SEX <> ''.
        If tmpSex = "1" Then
            vSex = "F"
        ElseIf tmpSex = "2" Then
            vSex = "M"
        End If
        ' The day-level minimum applies only when both the year and month ages are "0". An empty
        ' or NULL AGEDMIN counts as 0.
        If tmpAge = "0" And tmpAgeM = "0" Then
            vAgeM = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If

        ' Escape empties the box, so the length test below skips the search.
        If e.KeyCode = Keys.Escape Then
            txtPDx.Text = ""
            ListView5.Visible = False
        End If
        Try
            ' The search runs only once at least two characters have been typed.
            If txtPDx.Text.Length > 1 Then
                ListView5.Visible = True
                ' The three flags build one OR-joined group. For example, vICD10 "1", vICD10TM "0"
                ' and vICD10TMD "1" give "( WHO = 'Y'  OR 10TMD = 'Y' )". The leading OR is added
                ' only when an earlier term exists.
                If vICD10 = "1" Then v10la = " WHO = 'Y' "
                If vICD10TM = "1" And vICD10 = "1" Then
                    v10tm = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    v10tm = " 10TM = 'Y' "
                End If
                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    vSearch = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    vSearch = " 10TMD = 'Y' "
                End If
                ' A missing AGEMIN counts as 0 and a missing AGEMAX as 124. So with tmpAge 5, a
                ' row with AGEMIN '' and AGEMAX 14 passes, because 0 <= 5 and 14 >= 5. Only quotes
                ' and backslashes are escaped, so a typed % or _ still acts as a LIKE wildcard.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & v10la & v10tm & vSearch & ") AND CODE LIKE '" & EscapeIcd10Sql(txtPDx.Text) & "%' AND STATUS = '1' AND SEX <> '" & vSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & vAgeM & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE")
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
    ''' The code is upper-cased before CheckChronic sees it, whether it was typed or picked.
    ''' </summary>
    Private Sub txtPDx_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPDx.Leave
        txtPDx.Text = txtPDx.Text.ToUpper
        CheckChronic(txtPDx.Text)
    End Sub

    ''' <summary>
    ''' Subitems are added in the fixed order VALID, DESC_THAI, DESC_ENG, SEX, AGEMIN, AGEMAX,
    ''' AGEDMIN, which the ListView5 columns must match. A NULL value shows as "-" so every row
    ''' keeps the same number of columns.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor

        Try
            'Include Sub Item
            ListView5.Items.Clear()
            ' BeginUpdate stops repainting while the rows are added, until EndUpdate.
            ListView5.BeginUpdate()

            For ii As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(ii)
                    Dim litem As ListViewItem

                    If Not IsDBNull(.Item("CODE")) Then

                        litem = ListView5.Items.Add(.Item("CODE"))

                    Else
                        litem = ListView5.Items.Add("-")
                    End If


                    If Not IsDBNull(.Item("VALID")) Then
                        litem.SubItems.Add(.Item("VALID"))

                    Else
                        litem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("DESC_THAI")) Then
                        litem.SubItems.Add(.Item("DESC_THAI"))

                    Else
                        litem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("DESC_ENG")) Then
                        litem.SubItems.Add(.Item("DESC_ENG"))

                    Else
                        litem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("SEX")) Then
                        litem.SubItems.Add(.Item("SEX"))

                    Else
                        litem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("AGEMIN")) Then
                        litem.SubItems.Add(.Item("AGEMIN"))

                    Else
                        litem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("AGEMAX")) Then
                        litem.SubItems.Add(.Item("AGEMAX"))

                    Else
                        litem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("AGEDMIN")) Then
                        litem.SubItems.Add(.Item("AGEDMIN"))

                    Else
                        litem.SubItems.Add("-")
                    End If

                    'Color every second row to add a zebra like stripe to the table
                    If litem.Index Mod 2 = 0 Then litem.BackColor = Color.Ivory
                    ' A pink STATUS "0" row overrides the ivory stripe, because it is set after
                    ' it.
                    If .Item("STATUS") = "0" Then
                        litem.BackColor = Color.LightPink
                    End If

                End With
            Next

            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error ICD10", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ListView5Action()
        ' When several items are selected, the last one wins. With none selected, tmpDiagcode
        ' keeps its earlier value, and that value is written back into txtPDx.
        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            Dim selItem As ListViewItem = ListView5.SelectedItems(i)
            tmpDiagcode = selItem.SubItems(0).Text
        Next

        txtPDx.Text = tmpDiagcode
        ' The description box and its tooltip come from the same code, looked up with icdTHAI and
        ' icdTHAI2 respectively.
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
        ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))
    End Sub

    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
        CheckChronic(txtPDx.Text)
        CheckAccident(txtPDx.Text)
    End Sub

    ''' <summary>
    ''' This fires while the user arrows through the list, so txtPDx follows the highlighted row.
    ''' The list stays open and CheckChronic and CheckAccident do not run until a click or Enter.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ListView5Action()
                ListView5.Visible = False
                CheckChronic(txtPDx.Text)
                CheckAccident(txtPDx.Text)
                ' After Enter confirms a choice, focus jumps on to the secondary diagnosis box.
                txtSDx.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Searches by description only when Enter is pressed with txtPDx empty. It matches the text
    ''' anywhere in DESC_ENG or DESC_THAI, or exactly in ABB. The patient and code-set filters are
    ''' the same as for the code search.
    ''' </summary>
    Private Sub txtPDxDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyDown
        Dim vSearch As String = ""
        Dim v10la As String = ""
        Dim v10tm As String = ""
        Dim vSex As String = ""
        Dim vAgeM As String = ""
        If tmpSex = "1" Then
            vSex = "F"
        ElseIf tmpSex = "2" Then
            vSex = "M"
        End If
        If tmpAge = "0" And tmpAgeM = "0" Then
            vAgeM = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            End If
            If e.KeyCode = Keys.Enter Then
                If txtPDx.Text = "" And Trim(txtPDxDesc.Text) <> "" Then
                    ListView5.Visible = True
                    If vICD10 = "1" Then v10la = " WHO = 'Y' "
                    If vICD10TM = "1" And vICD10 = "1" Then
                        v10tm = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        v10tm = " 10TM = 'Y' "
                    End If
                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        vSearch = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        vSearch = " 10TMD = 'Y' "
                    End If

                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & v10la & v10tm & vSearch & ") AND (DESC_ENG LIKE '%" & EscapeIcd10Sql(txtPDxDesc.Text) & "%' OR DESC_THAI LIKE '%" & EscapeIcd10Sql(txtPDxDesc.Text) & "%' OR ABB = '" & EscapeIcd10Sql(txtPDxDesc.Text) & "' ) AND STATUS = '1' AND SEX <> '" & vSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & vAgeM & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPdx(ds)
                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If
                End If
            End If
            ' Down moves focus into the list and selects its first row. If the list is empty,
            ' Items(0) throws and the empty Catch swallows the error.
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items.Item(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape is also handled on KeyUp, so the list hides whichever key event reaches the box.
    ''' </summary>
    Private Sub txtPDxDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the secondary diagnosis. It checks one exact code instead of listing prefix matches.
    ''' </summary>
    Private Sub txtSDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyDown
        Dim vSearch As String = ""
        Dim v10la As String = ""
        Dim v10tm As String = ""
        Dim vSex As String = ""
        Dim vAgeM As String = ""
        If tmpSex = "1" Then
            vSex = "F"
        ElseIf tmpSex = "2" Then
            vSex = "M"
        End If
        If vICD10 = "1" Then v10la = " WHO = 'Y' "
        If vICD10TM = "1" And vICD10 = "1" Then
            v10tm = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            v10tm = " 10TM = 'Y' "
        End If
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            vSearch = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            vSearch = " 10TMD = 'Y' "
        End If
        If tmpAge = "0" And tmpAgeM = "0" Then
            vAgeM = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Escape Then
                txtSDx.Text = ""
                ListView6.Visible = False
            End If
            If e.KeyCode = Keys.Down Then
                ListView6.Focus()
                ListView6.Items.Item(0).Selected = True
            End If

            ' Enter on an empty code switches the keyboard to Thai when vICD10TH is "1", otherwise
            ' to US English, then moves focus to the description box to search by text.
            If e.KeyCode = Keys.Enter Then
                If txtSDx.Text = "" Then
                    If vICD10TH = "1" Then
                        Dim Culture As New System.Globalization.CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(Culture)
                    Else
                        Dim Culture As New System.Globalization.CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(Culture)
                    End If
                    txtSdxDesc.Select()
                Else
                    ListView6.Visible = False
                    txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
                    ' The check also requires the code to differ from txtPDx. Entering the primary
                    ' code again therefore gives no row and shows PicSdx.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & v10la & v10tm & vSearch & ") AND CODE = '" & EscapeIcd10Sql(txtSDx.Text) & "' AND STATUS = '1' AND CODE <> '" & EscapeIcd10Sql(txtPDx.Text) & "' AND SEX <> '" & vSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & vAgeM & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        PicSdx.Visible = False
                    Else
                        ListView6.Visible = False
                        PicSdx.Visible = True
                        ' The tooltip on PicSdx is built from the primary code in txtPDx.
                        ToolTip1.SetToolTip(PicSdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))
                    End If
                    ToolTip1.SetToolTip(txtSdxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI2))
                    ToolTip1.SetToolTip(txtSDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtSDx.Text, icdTHAI2))
                    ' Upper-casing happens after the lookups above, which used the text as typed.
                    txtSDx.Text = txtSDx.Text.ToUpper
                    txtDIAGTYPE.Select()
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Upper-cases the secondary code before running the chronic-disease check on it, as the
    ''' primary box does.
    ''' </summary>
    Private Sub txtSDx_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDx.Leave
        txtSDx.Text = txtSDx.Text.ToUpper
        CheckChronic(txtSDx.Text)
    End Sub

    ''' <summary>
    ''' Quotes a value for a single-quoted SQL literal. It doubles each backslash and each single
    ''' quote, so O'B\x becomes O''B\\x. Nothing becomes "".
    ''' </summary>
    Private Function EscapeIcd10Sql(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

#End Region
End Class
